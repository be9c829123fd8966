' Maps the ParametroRescisao table onto an ADO-backed entity whose typed and string properties
' read and write columns of the current row. LoadAll and LoadByPrimaryKey fill the row set.
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand build the text commands the base class
' runs, and the two write commands share one parameter list from CreateParameters. Values come in
' from a ParametroRescisaoInfo through AddNew, Insert and Alter, each of which runs ValidaDados
' first, and go back out through GetInfoData. The Where, Aggregate and Joins properties each
' create one builder per entity on first read, and that builder registers conditions with the
' entity's Query, where they stay until the matching reset. Parameters, ColumnNames and MyFields
' are per-column tables that the rest of the class indexes by the same 21 names.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Base entity for the ParametroRescisao table. It is MustInherit, so callers work through a
''' derived class. QuerySource holds the table name and is placed into SQL text directly.
''' </summary>
Public MustInherit Class _ParametroRescisao
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds the per-column Field slots; there is one instance per entity.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' In VB the initializer of the fields member runs after the base constructor and before this
    ''' body, so the Field slots exist before QuerySource is set. Nothing here copies QuerySource
    ''' into the builders. WhereClause, the command builders and the loaders read Me.QuerySource at
    ''' the moment they run, so a derived class that assigns another table name after this
    ''' constructor changes every later statement.
    ''' </summary>
    Public Sub New()
        ' The table name used by every generated command. Insert, delete and the key load wrap it
        ' in brackets; LoadAll does not.
        Me.QuerySource = "ParametroRescisao"
    End Sub

    ''' <summary>
    ''' Overrides only to call the base. The overload taking ParametroRescisaoInfo is the one that
    ''' fills values.
    ''' </summary>
    Public Overrides Sub AddNew()
        ' The ParametroRescisaoInfo overload below calls MyBase.AddNew directly rather than this
        ' override. Logic added here therefore runs only for callers that use the parameterless
        ' AddNew, and does not run when rows are added from an info object.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads every row of the table with no filter.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' No parameters and no command type are passed, only the text, which reads SELECT * FROM
        ' ParametroRescisao. The Boolean returned is the one LoadFromSql gives, so callers read
        ' success from the base class and not from anything decided here.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

    End Function

    ''' <summary>
    ''' Loads the row whose composite key is (NumCapRH_pRes, Num_pRes). The key has two parts, so a
    ''' matching NumCapRH_pRes alone does not identify a row.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(NumCapRH_pRes As Integer, Num_pRes As Byte) As Boolean

        ' ListDictionary enumerates its entries in the order they were added, so the order of the
        ' two Add calls below is the order CriaDeclaracaoParametros and LoadFromSql see. Each read
        ' of a Parameters property creates a new Parameter object, so the two keys are distinct
        ' objects and Add does not raise its duplicate-key error.
        Dim parametros As ListDictionary = New ListDictionary()
        Dim strWhere As String = String.Empty
        ' Num_pRes goes in before NumCapRH_pRes. This is the same order the delete command uses
        ' when it appends its key parameters.
        parametros.Add(Parameters.Num_pRes, Num_pRes)
        ' The value stored with each Parameter key is the raw argument, an Integer for
        ' NumCapRH_pRes and a Byte for Num_pRes. The same list is passed again to LoadFromSql at
        ' the return, so these two values are the ones bound when the statement runs.
        parametros.Add(Parameters.NumCapRH_pRes, NumCapRH_pRes)

        ' CriaDeclaracaoParametros builds a text prefix from the list. The SELECT is appended
        ' after it, so the declarations always come first in strSql.
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' strWhere is still empty here, so this line ends the text with "WHERE ". The key
        ' predicate is added only by the strSql & strWhere join at the return, which must stay the
        ' last step.
        strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        ' This assignment comes after the SELECT text, and the predicate is appended at the
        ' return. Moving it above the concatenation would put the predicate into the statement
        ' twice: once there and once at the return.
        strWhere = Me.GetWherePrimaryKey()

        ' strSql already ends in "WHERE ", so appending strWhere completes the statement: first
        ' the declaration text for the two parameters, then SELECT * FROM [ParametroRescisao]
        ' WHERE, then the key predicate. adCmdText has the base run it as plain text, together
        ' with the same parametros list that produced the declarations.
        Return MyBase.LoadFromSql(strSql & strWhere, parametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Built on first call and reused for the life of the entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As ParametroRescisaoColumnNames
        ' The ParametroRescisaoColumnNames instance holds no state and only returns ColumnNames
        ' constants. The cache saves creating a new object on each call, and every caller of this
        ' method on one entity gets the same instance.
        If Me._columnNamesCOM Is Nothing Then
            Me._columnNamesCOM = New ParametroRescisaoColumnNames
        End If
        ' Never Nothing after the check above, because an instance is created whenever the field
        ' is empty.
        Return Me._columnNamesCOM
    End Function
    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It stays Nothing until the first call and nothing in this
    ''' class clears it afterwards.
    ''' </summary>
    Private _columnNamesCOM As ParametroRescisaoColumnNames

#Region "Where Clause"
    ''' <summary>
    ''' Filter builder for this entity. Each property returns one WhereParameter per column,
    ''' registered with the entity's Query on first read. Later reads return the same object until
    ''' WhereClauseReset.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Raw factory behind WhereClause. Every read of a property here builds a new
        ''' WhereParameter and registers it. Reading the same column twice therefore adds two
        ''' conditions, which is why WhereClause caches the result.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The WhereClause is kept so each property can reach its private _entity. A nested
            ''' class in VB may read the private members of the class that contains it, which is how
            ''' these properties get to the Query and QuerySource.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' NumCapRH_pRes is the first key column. A filter on it alone can match several rows,
            ''' one for each Num_pRes value stored with it. The column name and the Int parameter
            ''' come from ColumnNames and Parameters, the same sources the insert and delete
            ''' commands use.
            ''' </summary>
            Public ReadOnly Property NumCapRH_pRes() As WhereParameter
                Get
                    ' Every condition built here starts with the Equal operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_pRes, Parameters.NumCapRH_pRes, WhereParameter.Operand.Equal)
                    ' The condition is registered under QuerySource, which ties it to this
                    ' entity's table name.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Num_pRes is the second half of the composite key. A filter on this column alone can
            ''' therefore match at most one row for each NumCapRH_pRes value, and several rows in
            ''' all.
            ''' </summary>
            Public ReadOnly Property Num_pRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_pRes, Parameters.Num_pRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A Bit column, bound through a Bit parameter. Together with the fixed Equal operand,
            ''' this condition tests for one Boolean value. Every other Boolean column in this
            ''' tear-off is built the same way.
            ''' </summary>
            Public ReadOnly Property RemuneracaoComMedia_pRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.RemuneracaoComMedia_pRes, Parameters.RemuneracaoComMedia_pRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AvisoPrevioTempoServ_pRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AvisoPrevioTempoServ_pRes, Parameters.AvisoPrevioTempoServ_pRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' MediasSeparadas_pRes is held as Byte and bound as TinyInt, like Num_pRes, and not as
            ''' Bit like the Boolean columns near it. A filter value for it is a number from 0 to
            ''' 255, not True or False.
            ''' </summary>
            Public ReadOnly Property MediasSeparadas_pRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MediasSeparadas_pRes, Parameters.MediasSeparadas_pRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescontaFaltasFerias_pRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescontaFaltasFerias_pRes, Parameters.DescontaFaltasFerias_pRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescontaFaltasDecTerc_pRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescontaFaltasDecTerc_pRes, Parameters.DescontaFaltasDecTerc_pRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CulpaReciproca_pRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CulpaReciproca_pRes, Parameters.CulpaReciproca_pRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This column is a Double. An Equal test on a floating-point value matches only a row
            ''' storing exactly the same number, so a figure computed in code may differ in its last
            ''' digits from the stored value and find no row.
            ''' </summary>
            Public ReadOnly Property PorcCulpaReciproca_pRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcCulpaReciproca_pRes, Parameters.PorcCulpaReciproca_pRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SemValor_pRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SemValor_pRes, Parameters.SemValor_pRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AvisoPrevioSemMedias_pRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AvisoPrevioSemMedias_pRes, Parameters.AvisoPrevioSemMedias_pRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MultaIdeniza_pRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MultaIdeniza_pRes, Parameters.MultaIdeniza_pRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DateTime column. Under Equal, the stored time of day takes part in the comparison,
            ''' so a date taken at midnight does not match a row whose value carries another time on
            ''' the same day.
            ''' </summary>
            Public ReadOnly Property DataDispensaAviso_pRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataDispensaAviso_pRes, Parameters.DataDispensaAviso_pRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MediasDsrSeparada_pRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MediasDsrSeparada_pRes, Parameters.MediasDsrSeparada_pRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AvisoPrevioDescIndeniza_pRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AvisoPrevioDescIndeniza_pRes, Parameters.AvisoPrevioDescIndeniza_pRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SabadoDiaUtil_pRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SabadoDiaUtil_pRes, Parameters.SabadoDiaUtil_pRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParamDataAvisoSind_pRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ParamDataAvisoSind_pRes, Parameters.ParamDataAvisoSind_pRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorMediasAvisoPrevio_pRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorMediasAvisoPrevio_pRes, Parameters.ValorMediasAvisoPrevio_pRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' QtdeMesesAvisoPrevio_pRes is a Double, so the Equal caution given for
            ''' PorcCulpaReciproca_pRes applies here too. Its parameter is built from adDouble with
            ''' 18 and 6, the same pair ValorMediasAvisoPrevio_pRes uses.
            ''' </summary>
            Public ReadOnly Property QtdeMesesAvisoPrevio_pRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeMesesAvisoPrevio_pRes, Parameters.QtdeMesesAvisoPrevio_pRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MediasAvisoPrevioSeparado_pRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MediasAvisoPrevioSeparado_pRes, Parameters.MediasAvisoPrevioSeparado_pRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the only text column in the entity. Its parameter is declared VarChar with
            ''' size 2, so the value compared here is bound at that declared size, the same one
            ''' insert and update use.
            ''' </summary>
            Public ReadOnly Property MotDesligamento_pRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MotDesligamento_pRes, Parameters.MotDesligamento_pRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once by the constructor. Every property of this tear-off reads _entity through
            ''' it, so a tear-off always registers into the Query of the entity that owns its
            ''' clause.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        Public ReadOnly Property NumCapRH_pRes() As WhereParameter
            Get
                ' The first read builds and registers the parameter. Later reads return the same
                ' object without registering it again.
                If _NumCapRH_pRes_W Is Nothing Then
                    _NumCapRH_pRes_W = TearOff.NumCapRH_pRes
                End If
                Return _NumCapRH_pRes_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy cache as NumCapRH_pRes, held in _Num_pRes_W. A filter on both key columns
        ''' reads this property and the one above once each, which registers exactly two conditions.
        ''' </summary>
        Public ReadOnly Property Num_pRes() As WhereParameter
            Get
                If _Num_pRes_W Is Nothing Then
                    ' The condition is built through TearOff and not here, so the code that
                    ' registers it exists once per column, in TearOffWhereParameter.
                    _Num_pRes_W = TearOff.Num_pRes
                End If
                Return _Num_pRes_W
            End Get
        End Property

        ''' <summary>
        ''' Reading this property only registers the condition. The caller still sets the value on
        ''' the returned WhereParameter before the query runs.
        ''' </summary>
        Public ReadOnly Property RemuneracaoComMedia_pRes() As WhereParameter
            Get
                If _RemuneracaoComMedia_pRes_W Is Nothing Then
                    _RemuneracaoComMedia_pRes_W = TearOff.RemuneracaoComMedia_pRes
                End If
                Return _RemuneracaoComMedia_pRes_W
            End Get
        End Property

        Public ReadOnly Property AvisoPrevioTempoServ_pRes() As WhereParameter
            Get
                If _AvisoPrevioTempoServ_pRes_W Is Nothing Then
                    _AvisoPrevioTempoServ_pRes_W = TearOff.AvisoPrevioTempoServ_pRes
                End If
                Return _AvisoPrevioTempoServ_pRes_W
            End Get
        End Property

        Public ReadOnly Property MediasSeparadas_pRes() As WhereParameter
            Get
                If _MediasSeparadas_pRes_W Is Nothing Then
                    _MediasSeparadas_pRes_W = TearOff.MediasSeparadas_pRes
                End If
                Return _MediasSeparadas_pRes_W
            End Get
        End Property

        Public ReadOnly Property DescontaFaltasFerias_pRes() As WhereParameter
            Get
                If _DescontaFaltasFerias_pRes_W Is Nothing Then
                    _DescontaFaltasFerias_pRes_W = TearOff.DescontaFaltasFerias_pRes
                End If
                Return _DescontaFaltasFerias_pRes_W
            End Get
        End Property

        Public ReadOnly Property DescontaFaltasDecTerc_pRes() As WhereParameter
            Get
                If _DescontaFaltasDecTerc_pRes_W Is Nothing Then
                    _DescontaFaltasDecTerc_pRes_W = TearOff.DescontaFaltasDecTerc_pRes
                End If
                Return _DescontaFaltasDecTerc_pRes_W
            End Get
        End Property

        Public ReadOnly Property CulpaReciproca_pRes() As WhereParameter
            Get
                If _CulpaReciproca_pRes_W Is Nothing Then
                    _CulpaReciproca_pRes_W = TearOff.CulpaReciproca_pRes
                End If
                Return _CulpaReciproca_pRes_W
            End Get
        End Property

        Public ReadOnly Property PorcCulpaReciproca_pRes() As WhereParameter
            Get
                If _PorcCulpaReciproca_pRes_W Is Nothing Then
                    _PorcCulpaReciproca_pRes_W = TearOff.PorcCulpaReciproca_pRes
                End If
                Return _PorcCulpaReciproca_pRes_W
            End Get
        End Property

        Public ReadOnly Property SemValor_pRes() As WhereParameter
            Get
                If _SemValor_pRes_W Is Nothing Then
                    _SemValor_pRes_W = TearOff.SemValor_pRes
                End If
                Return _SemValor_pRes_W
            End Get
        End Property

        Public ReadOnly Property AvisoPrevioSemMedias_pRes() As WhereParameter
            Get
                If _AvisoPrevioSemMedias_pRes_W Is Nothing Then
                    _AvisoPrevioSemMedias_pRes_W = TearOff.AvisoPrevioSemMedias_pRes
                End If
                Return _AvisoPrevioSemMedias_pRes_W
            End Get
        End Property

        Public ReadOnly Property MultaIdeniza_pRes() As WhereParameter
            Get
                If _MultaIdeniza_pRes_W Is Nothing Then
                    _MultaIdeniza_pRes_W = TearOff.MultaIdeniza_pRes
                End If
                Return _MultaIdeniza_pRes_W
            End Get
        End Property

        ''' <summary>
        ''' Date filter cached like the rest. After WhereClauseReset the next read builds a new
        ''' parameter, so a date set before the reset has to be set again.
        ''' </summary>
        Public ReadOnly Property DataDispensaAviso_pRes() As WhereParameter
            Get
                If _DataDispensaAviso_pRes_W Is Nothing Then
                    _DataDispensaAviso_pRes_W = TearOff.DataDispensaAviso_pRes
                End If
                Return _DataDispensaAviso_pRes_W
            End Get
        End Property

        Public ReadOnly Property MediasDsrSeparada_pRes() As WhereParameter
            Get
                If _MediasDsrSeparada_pRes_W Is Nothing Then
                    _MediasDsrSeparada_pRes_W = TearOff.MediasDsrSeparada_pRes
                End If
                Return _MediasDsrSeparada_pRes_W
            End Get
        End Property

        Public ReadOnly Property AvisoPrevioDescIndeniza_pRes() As WhereParameter
            Get
                If _AvisoPrevioDescIndeniza_pRes_W Is Nothing Then
                    _AvisoPrevioDescIndeniza_pRes_W = TearOff.AvisoPrevioDescIndeniza_pRes
                End If
                Return _AvisoPrevioDescIndeniza_pRes_W
            End Get
        End Property

        Public ReadOnly Property SabadoDiaUtil_pRes() As WhereParameter
            Get
                If _SabadoDiaUtil_pRes_W Is Nothing Then
                    _SabadoDiaUtil_pRes_W = TearOff.SabadoDiaUtil_pRes
                End If
                Return _SabadoDiaUtil_pRes_W
            End Get
        End Property

        Public ReadOnly Property ParamDataAvisoSind_pRes() As WhereParameter
            Get
                If _ParamDataAvisoSind_pRes_W Is Nothing Then
                    _ParamDataAvisoSind_pRes_W = TearOff.ParamDataAvisoSind_pRes
                End If
                Return _ParamDataAvisoSind_pRes_W
            End Get
        End Property

        Public ReadOnly Property ValorMediasAvisoPrevio_pRes() As WhereParameter
            Get
                If _ValorMediasAvisoPrevio_pRes_W Is Nothing Then
                    _ValorMediasAvisoPrevio_pRes_W = TearOff.ValorMediasAvisoPrevio_pRes
                End If
                Return _ValorMediasAvisoPrevio_pRes_W
            End Get
        End Property

        Public ReadOnly Property QtdeMesesAvisoPrevio_pRes() As WhereParameter
            Get
                If _QtdeMesesAvisoPrevio_pRes_W Is Nothing Then
                    _QtdeMesesAvisoPrevio_pRes_W = TearOff.QtdeMesesAvisoPrevio_pRes
                End If
                Return _QtdeMesesAvisoPrevio_pRes_W
            End Get
        End Property

        Public ReadOnly Property MediasAvisoPrevioSeparado_pRes() As WhereParameter
            Get
                If _MediasAvisoPrevioSeparado_pRes_W Is Nothing Then
                    _MediasAvisoPrevioSeparado_pRes_W = TearOff.MediasAvisoPrevioSeparado_pRes
                End If
                Return _MediasAvisoPrevioSeparado_pRes_W
            End Get
        End Property

        ''' <summary>
        ''' Last of the 21 cached properties. The count of properties, cache fields and reset lines
        ''' must stay equal, so a column added in one place needs all three.
        ''' </summary>
        Public ReadOnly Property MotDesligamento_pRes() As WhereParameter
            Get
                If _MotDesligamento_pRes_W Is Nothing Then
                    _MotDesligamento_pRes_W = TearOff.MotDesligamento_pRes
                End If
                Return _MotDesligamento_pRes_W
            End Get
        End Property


        ''' <summary>
        ''' One cache field per column, each Nothing until its property is first read and Nothing
        ''' again after WhereClauseReset. A non-Nothing field means a WhereParameter for that column
        ''' is already registered with the Query.
        ''' </summary>
        Private _NumCapRH_pRes_W As WhereParameter = Nothing
        Private _Num_pRes_W As WhereParameter = Nothing
        Private _RemuneracaoComMedia_pRes_W As WhereParameter = Nothing
        Private _AvisoPrevioTempoServ_pRes_W As WhereParameter = Nothing
        Private _MediasSeparadas_pRes_W As WhereParameter = Nothing
        Private _DescontaFaltasFerias_pRes_W As WhereParameter = Nothing
        Private _DescontaFaltasDecTerc_pRes_W As WhereParameter = Nothing
        Private _CulpaReciproca_pRes_W As WhereParameter = Nothing
        Private _PorcCulpaReciproca_pRes_W As WhereParameter = Nothing
        Private _SemValor_pRes_W As WhereParameter = Nothing
        Private _AvisoPrevioSemMedias_pRes_W As WhereParameter = Nothing
        Private _MultaIdeniza_pRes_W As WhereParameter = Nothing
        Private _DataDispensaAviso_pRes_W As WhereParameter = Nothing
        Private _MediasDsrSeparada_pRes_W As WhereParameter = Nothing
        Private _AvisoPrevioDescIndeniza_pRes_W As WhereParameter = Nothing
        Private _SabadoDiaUtil_pRes_W As WhereParameter = Nothing
        Private _ParamDataAvisoSind_pRes_W As WhereParameter = Nothing
        Private _ValorMediasAvisoPrevio_pRes_W As WhereParameter = Nothing
        Private _QtdeMesesAvisoPrevio_pRes_W As WhereParameter = Nothing
        Private _MediasAvisoPrevioSeparado_pRes_W As WhereParameter = Nothing
        Private _MotDesligamento_pRes_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves of the reset are needed. Clearing only the cached fields would leave the old
        ''' conditions in the Query. Flushing only the Query would leave the properties returning
        ''' parameters that are no longer registered, so values set on them would not reach the
        ''' query.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' After a field is cleared, the next read of its property goes back through TearOff
            ' and registers a new WhereParameter instead of returning the old one.
            _NumCapRH_pRes_W = Nothing
            _Num_pRes_W = Nothing
            _RemuneracaoComMedia_pRes_W = Nothing
            _AvisoPrevioTempoServ_pRes_W = Nothing
            _MediasSeparadas_pRes_W = Nothing
            _DescontaFaltasFerias_pRes_W = Nothing
            _DescontaFaltasDecTerc_pRes_W = Nothing
            _CulpaReciproca_pRes_W = Nothing
            _PorcCulpaReciproca_pRes_W = Nothing
            _SemValor_pRes_W = Nothing
            _AvisoPrevioSemMedias_pRes_W = Nothing
            _MultaIdeniza_pRes_W = Nothing
            _DataDispensaAviso_pRes_W = Nothing
            _MediasDsrSeparada_pRes_W = Nothing
            _AvisoPrevioDescIndeniza_pRes_W = Nothing
            _SabadoDiaUtil_pRes_W = Nothing
            _ParamDataAvisoSind_pRes_W = Nothing
            _ValorMediasAvisoPrevio_pRes_W = Nothing
            _QtdeMesesAvisoPrevio_pRes_W = Nothing
            _MediasAvisoPrevioSeparado_pRes_W = Nothing
            _MotDesligamento_pRes_W = Nothing
            ' The flush acts on the Query itself, which also holds conditions added straight
            ' through TearOff; the fields above do not track those.
            _entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity given to the constructor. It is never replaced, and its Query is read afresh
        ''' by every registration and by the reset.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Built by the TearOff property on first use. WhereClauseReset does not clear it, because
        ''' the tear-off holds only a reference back to this clause and no conditions.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' The entity supplies the Query and QuerySource for every condition this clause registers.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Only the reference is kept. Query and QuerySource are read from the entity each time
            ' a condition is registered, so neither is captured at this point.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and kept for the life of the clause, so all cached parameters come
        ''' from one factory.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    ' Passing Me gives the tear-off this clause, and through it the _entity it
                    ' needs for every registration.
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Aggregate builder, following the same pattern as WhereClause. There is one
    ''' AggregateParameter per column, registered on first read and reused until
    ''' AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' Given the same entity as WhereClause, through the Aggregate property of the entity.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Read by every tear-off property and by AggregateClauseReset, which flushes this
            ' entity's Query.
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Created once per clause, like the WhereClause tear-off, and kept through
                ' AggregateClauseReset.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each read builds and registers a new AggregateParameter, passing no table name. The
        ''' where parameters, by contrast, pass QuerySource.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                ' Kept so each property can read the private _entity of the AggregateClause.
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCapRH_pRes() As AggregateParameter
                Get
                    ' The constructor takes only the column name and the parameter. Unlike the
                    ' where tear-off, no operand is passed here.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_pRes, Parameters.NumCapRH_pRes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_pRes() As AggregateParameter
                Get
                    ' Num_pRes is held as Byte and bound as TinyInt. The aggregate is built from
                    ' that parameter, and any type conversion of its result is left to the code
                    ' that runs the Query.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_pRes, Parameters.Num_pRes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RemuneracaoComMedia_pRes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RemuneracaoComMedia_pRes, Parameters.RemuneracaoComMedia_pRes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AvisoPrevioTempoServ_pRes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AvisoPrevioTempoServ_pRes, Parameters.AvisoPrevioTempoServ_pRes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MediasSeparadas_pRes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MediasSeparadas_pRes, Parameters.MediasSeparadas_pRes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescontaFaltasFerias_pRes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescontaFaltasFerias_pRes, Parameters.DescontaFaltasFerias_pRes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescontaFaltasDecTerc_pRes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescontaFaltasDecTerc_pRes, Parameters.DescontaFaltasDecTerc_pRes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CulpaReciproca_pRes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CulpaReciproca_pRes, Parameters.CulpaReciproca_pRes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCulpaReciproca_pRes() As AggregateParameter
                Get
                    ' One of the three Double columns. Its parameter comes from adDouble, so the
                    ' aggregate is built over that parameter and not over a SqlDbType one.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcCulpaReciproca_pRes, Parameters.PorcCulpaReciproca_pRes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SemValor_pRes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SemValor_pRes, Parameters.SemValor_pRes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AvisoPrevioSemMedias_pRes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AvisoPrevioSemMedias_pRes, Parameters.AvisoPrevioSemMedias_pRes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MultaIdeniza_pRes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MultaIdeniza_pRes, Parameters.MultaIdeniza_pRes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataDispensaAviso_pRes() As AggregateParameter
                Get
                    ' The DateTime column. Like every column here, it gets an AggregateParameter
                    ' with no further arguments.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataDispensaAviso_pRes, Parameters.DataDispensaAviso_pRes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MediasDsrSeparada_pRes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MediasDsrSeparada_pRes, Parameters.MediasDsrSeparada_pRes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AvisoPrevioDescIndeniza_pRes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AvisoPrevioDescIndeniza_pRes, Parameters.AvisoPrevioDescIndeniza_pRes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SabadoDiaUtil_pRes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SabadoDiaUtil_pRes, Parameters.SabadoDiaUtil_pRes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParamDataAvisoSind_pRes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParamDataAvisoSind_pRes, Parameters.ParamDataAvisoSind_pRes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorMediasAvisoPrevio_pRes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorMediasAvisoPrevio_pRes, Parameters.ValorMediasAvisoPrevio_pRes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeMesesAvisoPrevio_pRes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeMesesAvisoPrevio_pRes, Parameters.QtdeMesesAvisoPrevio_pRes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MediasAvisoPrevioSeparado_pRes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MediasAvisoPrevioSeparado_pRes, Parameters.MediasAvisoPrevioSeparado_pRes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MotDesligamento_pRes() As AggregateParameter
                Get
                    ' The VarChar column, declared with size 2. It is registered like the others,
                    ' with no check on whether the aggregate suits text.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MotDesligamento_pRes, Parameters.MotDesligamento_pRes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The owning AggregateClause, set once in the constructor.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

        Public ReadOnly Property NumCapRH_pRes() As AggregateParameter
            Get
                ' The first read registers the parameter; later reads reuse it without adding
                ' another.
                If _NumCapRH_pRes_W Is Nothing Then
                    ' The cached parameter is the one registered by TearOff. Reading the property
                    ' again returns the same object, so one aggregate per column stays in the
                    ' Query.
                    _NumCapRH_pRes_W = TearOff.NumCapRH_pRes
                End If
                Return _NumCapRH_pRes_W
            End Get
        End Property

        Public ReadOnly Property Num_pRes() As AggregateParameter
            Get
                If _Num_pRes_W Is Nothing Then
                    ' Same cache pattern, held in _Num_pRes_W of this class. That field is
                    ' separate from the where field with the same name in WhereClause.
                    _Num_pRes_W = TearOff.Num_pRes
                End If
                Return _Num_pRes_W
            End Get
        End Property

        Public ReadOnly Property RemuneracaoComMedia_pRes() As AggregateParameter
            Get
                If _RemuneracaoComMedia_pRes_W Is Nothing Then
                    _RemuneracaoComMedia_pRes_W = TearOff.RemuneracaoComMedia_pRes
                End If
                Return _RemuneracaoComMedia_pRes_W
            End Get
        End Property

        Public ReadOnly Property AvisoPrevioTempoServ_pRes() As AggregateParameter
            Get
                If _AvisoPrevioTempoServ_pRes_W Is Nothing Then
                    _AvisoPrevioTempoServ_pRes_W = TearOff.AvisoPrevioTempoServ_pRes
                End If
                Return _AvisoPrevioTempoServ_pRes_W
            End Get
        End Property

        Public ReadOnly Property MediasSeparadas_pRes() As AggregateParameter
            Get
                If _MediasSeparadas_pRes_W Is Nothing Then
                    _MediasSeparadas_pRes_W = TearOff.MediasSeparadas_pRes
                End If
                Return _MediasSeparadas_pRes_W
            End Get
        End Property

        Public ReadOnly Property DescontaFaltasFerias_pRes() As AggregateParameter
            Get
                If _DescontaFaltasFerias_pRes_W Is Nothing Then
                    _DescontaFaltasFerias_pRes_W = TearOff.DescontaFaltasFerias_pRes
                End If
                Return _DescontaFaltasFerias_pRes_W
            End Get
        End Property

        Public ReadOnly Property DescontaFaltasDecTerc_pRes() As AggregateParameter
            Get
                If _DescontaFaltasDecTerc_pRes_W Is Nothing Then
                    _DescontaFaltasDecTerc_pRes_W = TearOff.DescontaFaltasDecTerc_pRes
                End If
                Return _DescontaFaltasDecTerc_pRes_W
            End Get
        End Property

        Public ReadOnly Property CulpaReciproca_pRes() As AggregateParameter
            Get
                If _CulpaReciproca_pRes_W Is Nothing Then
                    _CulpaReciproca_pRes_W = TearOff.CulpaReciproca_pRes
                End If
                Return _CulpaReciproca_pRes_W
            End Get
        End Property

        Public ReadOnly Property PorcCulpaReciproca_pRes() As AggregateParameter
            Get
                If _PorcCulpaReciproca_pRes_W Is Nothing Then
                    _PorcCulpaReciproca_pRes_W = TearOff.PorcCulpaReciproca_pRes
                End If
                Return _PorcCulpaReciproca_pRes_W
            End Get
        End Property

        Public ReadOnly Property SemValor_pRes() As AggregateParameter
            Get
                If _SemValor_pRes_W Is Nothing Then
                    _SemValor_pRes_W = TearOff.SemValor_pRes
                End If
                Return _SemValor_pRes_W
            End Get
        End Property

        Public ReadOnly Property AvisoPrevioSemMedias_pRes() As AggregateParameter
            Get
                If _AvisoPrevioSemMedias_pRes_W Is Nothing Then
                    _AvisoPrevioSemMedias_pRes_W = TearOff.AvisoPrevioSemMedias_pRes
                End If
                Return _AvisoPrevioSemMedias_pRes_W
            End Get
        End Property

        Public ReadOnly Property MultaIdeniza_pRes() As AggregateParameter
            Get
                If _MultaIdeniza_pRes_W Is Nothing Then
                    _MultaIdeniza_pRes_W = TearOff.MultaIdeniza_pRes
                End If
                Return _MultaIdeniza_pRes_W
            End Get
        End Property

        Public ReadOnly Property DataDispensaAviso_pRes() As AggregateParameter
            Get
                If _DataDispensaAviso_pRes_W Is Nothing Then
                    ' Cached like the others, so settings placed on the returned parameter stay on
                    ' the same object until AggregateClauseReset.
                    _DataDispensaAviso_pRes_W = TearOff.DataDispensaAviso_pRes
                End If
                Return _DataDispensaAviso_pRes_W
            End Get
        End Property

        Public ReadOnly Property MediasDsrSeparada_pRes() As AggregateParameter
            Get
                If _MediasDsrSeparada_pRes_W Is Nothing Then
                    _MediasDsrSeparada_pRes_W = TearOff.MediasDsrSeparada_pRes
                End If
                Return _MediasDsrSeparada_pRes_W
            End Get
        End Property

        Public ReadOnly Property AvisoPrevioDescIndeniza_pRes() As AggregateParameter
            Get
                If _AvisoPrevioDescIndeniza_pRes_W Is Nothing Then
                    _AvisoPrevioDescIndeniza_pRes_W = TearOff.AvisoPrevioDescIndeniza_pRes
                End If
                Return _AvisoPrevioDescIndeniza_pRes_W
            End Get
        End Property

        Public ReadOnly Property SabadoDiaUtil_pRes() As AggregateParameter
            Get
                If _SabadoDiaUtil_pRes_W Is Nothing Then
                    _SabadoDiaUtil_pRes_W = TearOff.SabadoDiaUtil_pRes
                End If
                Return _SabadoDiaUtil_pRes_W
            End Get
        End Property

        Public ReadOnly Property ParamDataAvisoSind_pRes() As AggregateParameter
            Get
                If _ParamDataAvisoSind_pRes_W Is Nothing Then
                    _ParamDataAvisoSind_pRes_W = TearOff.ParamDataAvisoSind_pRes
                End If
                Return _ParamDataAvisoSind_pRes_W
            End Get
        End Property

        Public ReadOnly Property ValorMediasAvisoPrevio_pRes() As AggregateParameter
            Get
                If _ValorMediasAvisoPrevio_pRes_W Is Nothing Then
                    _ValorMediasAvisoPrevio_pRes_W = TearOff.ValorMediasAvisoPrevio_pRes
                End If
                Return _ValorMediasAvisoPrevio_pRes_W
            End Get
        End Property

        Public ReadOnly Property QtdeMesesAvisoPrevio_pRes() As AggregateParameter
            Get
                If _QtdeMesesAvisoPrevio_pRes_W Is Nothing Then
                    _QtdeMesesAvisoPrevio_pRes_W = TearOff.QtdeMesesAvisoPrevio_pRes
                End If
                Return _QtdeMesesAvisoPrevio_pRes_W
            End Get
        End Property

        Public ReadOnly Property MediasAvisoPrevioSeparado_pRes() As AggregateParameter
            Get
                If _MediasAvisoPrevioSeparado_pRes_W Is Nothing Then
                    _MediasAvisoPrevioSeparado_pRes_W = TearOff.MediasAvisoPrevioSeparado_pRes
                End If
                Return _MediasAvisoPrevioSeparado_pRes_W
            End Get
        End Property

        Public ReadOnly Property MotDesligamento_pRes() As AggregateParameter
            Get
                If _MotDesligamento_pRes_W Is Nothing Then
                    ' Last cached aggregate. As in WhereClause, the properties, fields and reset
                    ' lines go in step, one set per column.
                    _MotDesligamento_pRes_W = TearOff.MotDesligamento_pRes
                End If
                Return _MotDesligamento_pRes_W
            End Get
        End Property


        ''' <summary>
        ''' One field per column, Nothing until the first read and Nothing again after
        ''' AggregateClauseReset.
        ''' </summary>
        Private _NumCapRH_pRes_W As AggregateParameter = Nothing
        Private _Num_pRes_W As AggregateParameter = Nothing
        Private _RemuneracaoComMedia_pRes_W As AggregateParameter = Nothing
        Private _AvisoPrevioTempoServ_pRes_W As AggregateParameter = Nothing
        Private _MediasSeparadas_pRes_W As AggregateParameter = Nothing
        Private _DescontaFaltasFerias_pRes_W As AggregateParameter = Nothing
        Private _DescontaFaltasDecTerc_pRes_W As AggregateParameter = Nothing
        Private _CulpaReciproca_pRes_W As AggregateParameter = Nothing
        Private _PorcCulpaReciproca_pRes_W As AggregateParameter = Nothing
        Private _SemValor_pRes_W As AggregateParameter = Nothing
        Private _AvisoPrevioSemMedias_pRes_W As AggregateParameter = Nothing
        Private _MultaIdeniza_pRes_W As AggregateParameter = Nothing
        Private _DataDispensaAviso_pRes_W As AggregateParameter = Nothing
        Private _MediasDsrSeparada_pRes_W As AggregateParameter = Nothing
        Private _AvisoPrevioDescIndeniza_pRes_W As AggregateParameter = Nothing
        Private _SabadoDiaUtil_pRes_W As AggregateParameter = Nothing
        Private _ParamDataAvisoSind_pRes_W As AggregateParameter = Nothing
        Private _ValorMediasAvisoPrevio_pRes_W As AggregateParameter = Nothing
        Private _QtdeMesesAvisoPrevio_pRes_W As AggregateParameter = Nothing
        Private _MediasAvisoPrevioSeparado_pRes_W As AggregateParameter = Nothing
        Private _MotDesligamento_pRes_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes them from the Query together, for the same
        ''' reason as WhereClauseReset: doing only one leaves the cache and the query out of step.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Clearing each field makes the next read register a fresh AggregateParameter through
            ' TearOff.
            _NumCapRH_pRes_W = Nothing
            _Num_pRes_W = Nothing
            _RemuneracaoComMedia_pRes_W = Nothing
            _AvisoPrevioTempoServ_pRes_W = Nothing
            _MediasSeparadas_pRes_W = Nothing
            _DescontaFaltasFerias_pRes_W = Nothing
            _DescontaFaltasDecTerc_pRes_W = Nothing
            _CulpaReciproca_pRes_W = Nothing
            _PorcCulpaReciproca_pRes_W = Nothing
            _SemValor_pRes_W = Nothing
            _AvisoPrevioSemMedias_pRes_W = Nothing
            _MultaIdeniza_pRes_W = Nothing
            _DataDispensaAviso_pRes_W = Nothing
            _MediasDsrSeparada_pRes_W = Nothing
            _AvisoPrevioDescIndeniza_pRes_W = Nothing
            _SabadoDiaUtil_pRes_W = Nothing
            _ParamDataAvisoSind_pRes_W = Nothing
            _ValorMediasAvisoPrevio_pRes_W = Nothing
            _QtdeMesesAvisoPrevio_pRes_W = Nothing
            _MediasAvisoPrevioSeparado_pRes_W = Nothing
            _MotDesligamento_pRes_W = Nothing
            ' This runs after all 21 fields are cleared. When the sub returns, the Query holds no
            ' aggregate parameters and every property will register anew on its next read.
            _entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives the aggregates, set once in the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created lazily by the TearOff property and never reset.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter. The JoinParameter holds the conditions and result columns; this
    ''' wrapper only caches lookups. JoinsProxy builds a new wrapper on every lookup, so the caches
    ''' last only as long as the wrapper the caller keeps.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter comes from JoinsProxy.Item. Join conditions and result columns are
        ''' stored on it, while this wrapper holds only lookup caches and its tear-off.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off gets the JoinParameter itself and not this wrapper, so its
                    ' lookups go straight to JoinConditions and never see the _J caches.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The column is taken from the joined table named by this JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The name is passed to the JoinParameter unchanged, so the caller supplies the exact
            ' column name of the joined table.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Acts on result columns only. Join conditions are removed by ClearJoinConditions, a
            ' separate member.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so it can be called only from JoinClause and its derived classes, not through
        ''' the wrapper that JoinsProxy returns.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Clearing only the dictionary would leave the _J fields pointing at conditions no
            ' longer in it. The assignments below set them to Nothing, so the next property read
            ' goes back to the tear-off and creates fresh entries.
            Me._joinparameter.JoinConditions.Clear()
            Me._NumCapRH_pRes_J = Nothing
            Me._Num_pRes_J = Nothing
            Me._RemuneracaoComMedia_pRes_J = Nothing
            Me._AvisoPrevioTempoServ_pRes_J = Nothing
            Me._MediasSeparadas_pRes_J = Nothing
            Me._DescontaFaltasFerias_pRes_J = Nothing
            Me._DescontaFaltasDecTerc_pRes_J = Nothing
            Me._CulpaReciproca_pRes_J = Nothing
            Me._PorcCulpaReciproca_pRes_J = Nothing
            Me._SemValor_pRes_J = Nothing
            Me._AvisoPrevioSemMedias_pRes_J = Nothing
            Me._MultaIdeniza_pRes_J = Nothing
            Me._DataDispensaAviso_pRes_J = Nothing
            Me._MediasDsrSeparada_pRes_J = Nothing
            Me._AvisoPrevioDescIndeniza_pRes_J = Nothing
            Me._SabadoDiaUtil_pRes_J = Nothing
            Me._ParamDataAvisoSind_pRes_J = Nothing
            Me._ValorMediasAvisoPrevio_pRes_J = Nothing
            Me._QtdeMesesAvisoPrevio_pRes_J = Nothing
            Me._MediasAvisoPrevioSeparado_pRes_J = Nothing
            Me._MotDesligamento_pRes_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates a condition on this JoinParameter, keyed by column name. The key is the
        ''' bare column when FromJoinClause is Nothing and is qualified by that clause's alias
        ''' otherwise. Operand defaults to Equal and applies only when a new condition is created.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jcondition As JoinCondition = Nothing
            Dim key As String
            If FromJoinClause Is Nothing Then
                ' The bare key has the same text as the keys the TearOff properties look up, so
                ' both routes find the same entry.
                key = ColumnParameter.Name.Replace("@", "")
            Else
                ' Example: alias F and parameter @NumCapRH_pRes give the key [F].[NumCapRH_pRes].
                ' The same column joined from two aliases therefore yields two separate
                ' conditions, and neither matches the bare key a TearOff property uses.
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' When the key is already present, the existing condition is returned as it is, and
            ' the Operand passed in is not applied to it.
            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                ' The existing condition is returned exactly as stored, including its operand and
                ' any values an earlier caller set.
                jcondition = Me._joinparameter.JoinConditions.Item(key)
            Else
                ' The key is also the condition's first argument, so the name the condition
                ' carries and the dictionary key under which it is stored are the same text.
                jcondition = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' The ContainsKey test above means this line runs at most once per key until
                ' ClearJoinConditions empties the dictionary.
                Me._joinparameter.AddJoinCondition(jcondition)
            End If
            Return jcondition
        End Function

        Public ReadOnly Property NumCapRH_pRes() As JoinCondition
            Get
                ' Cached per wrapper. A fresh wrapper obtained from Joins finds the same condition
                ' again by key through the TearOff.
                If _NumCapRH_pRes_J Is Nothing Then
                    ' TearOff looks the key up before creating anything, so even a fresh wrapper
                    ' ends up returning the condition already stored for this column.
                    _NumCapRH_pRes_J = TearOff.NumCapRH_pRes
                End If
                Return _NumCapRH_pRes_J
            End Get
        End Property

        Public ReadOnly Property Num_pRes() As JoinCondition
            Get
                If _Num_pRes_J Is Nothing Then
                    ' Same cache and lookup as above for the second key column.
                    _Num_pRes_J = TearOff.Num_pRes
                End If
                Return _Num_pRes_J
            End Get
        End Property

        Public ReadOnly Property RemuneracaoComMedia_pRes() As JoinCondition
            Get
                If _RemuneracaoComMedia_pRes_J Is Nothing Then
                    ' A Bit column. The cached condition starts with Equal, as the tear-off
                    ' creates it.
                    _RemuneracaoComMedia_pRes_J = TearOff.RemuneracaoComMedia_pRes
                End If
                Return _RemuneracaoComMedia_pRes_J
            End Get
        End Property

        Public ReadOnly Property AvisoPrevioTempoServ_pRes() As JoinCondition
            Get
                If _AvisoPrevioTempoServ_pRes_J Is Nothing Then
                    _AvisoPrevioTempoServ_pRes_J = TearOff.AvisoPrevioTempoServ_pRes
                End If
                Return _AvisoPrevioTempoServ_pRes_J
            End Get
        End Property

        Public ReadOnly Property MediasSeparadas_pRes() As JoinCondition
            Get
                If _MediasSeparadas_pRes_J Is Nothing Then
                    _MediasSeparadas_pRes_J = TearOff.MediasSeparadas_pRes
                End If
                Return _MediasSeparadas_pRes_J
            End Get
        End Property

        Public ReadOnly Property DescontaFaltasFerias_pRes() As JoinCondition
            Get
                If _DescontaFaltasFerias_pRes_J Is Nothing Then
                    _DescontaFaltasFerias_pRes_J = TearOff.DescontaFaltasFerias_pRes
                End If
                Return _DescontaFaltasFerias_pRes_J
            End Get
        End Property

        Public ReadOnly Property DescontaFaltasDecTerc_pRes() As JoinCondition
            Get
                If _DescontaFaltasDecTerc_pRes_J Is Nothing Then
                    _DescontaFaltasDecTerc_pRes_J = TearOff.DescontaFaltasDecTerc_pRes
                End If
                Return _DescontaFaltasDecTerc_pRes_J
            End Get
        End Property

        Public ReadOnly Property CulpaReciproca_pRes() As JoinCondition
            Get
                If _CulpaReciproca_pRes_J Is Nothing Then
                    _CulpaReciproca_pRes_J = TearOff.CulpaReciproca_pRes
                End If
                Return _CulpaReciproca_pRes_J
            End Get
        End Property

        Public ReadOnly Property PorcCulpaReciproca_pRes() As JoinCondition
            Get
                If _PorcCulpaReciproca_pRes_J Is Nothing Then
                    _PorcCulpaReciproca_pRes_J = TearOff.PorcCulpaReciproca_pRes
                End If
                Return _PorcCulpaReciproca_pRes_J
            End Get
        End Property

        Public ReadOnly Property SemValor_pRes() As JoinCondition
            Get
                If _SemValor_pRes_J Is Nothing Then
                    _SemValor_pRes_J = TearOff.SemValor_pRes
                End If
                Return _SemValor_pRes_J
            End Get
        End Property

        Public ReadOnly Property AvisoPrevioSemMedias_pRes() As JoinCondition
            Get
                If _AvisoPrevioSemMedias_pRes_J Is Nothing Then
                    _AvisoPrevioSemMedias_pRes_J = TearOff.AvisoPrevioSemMedias_pRes
                End If
                Return _AvisoPrevioSemMedias_pRes_J
            End Get
        End Property

        Public ReadOnly Property MultaIdeniza_pRes() As JoinCondition
            Get
                If _MultaIdeniza_pRes_J Is Nothing Then
                    _MultaIdeniza_pRes_J = TearOff.MultaIdeniza_pRes
                End If
                Return _MultaIdeniza_pRes_J
            End Get
        End Property

        Public ReadOnly Property DataDispensaAviso_pRes() As JoinCondition
            Get
                If _DataDispensaAviso_pRes_J Is Nothing Then
                    ' DateTime column joined by equality unless the returned condition is changed
                    ' afterwards.
                    _DataDispensaAviso_pRes_J = TearOff.DataDispensaAviso_pRes
                End If
                Return _DataDispensaAviso_pRes_J
            End Get
        End Property

        Public ReadOnly Property MediasDsrSeparada_pRes() As JoinCondition
            Get
                If _MediasDsrSeparada_pRes_J Is Nothing Then
                    _MediasDsrSeparada_pRes_J = TearOff.MediasDsrSeparada_pRes
                End If
                Return _MediasDsrSeparada_pRes_J
            End Get
        End Property

        Public ReadOnly Property AvisoPrevioDescIndeniza_pRes() As JoinCondition
            Get
                If _AvisoPrevioDescIndeniza_pRes_J Is Nothing Then
                    _AvisoPrevioDescIndeniza_pRes_J = TearOff.AvisoPrevioDescIndeniza_pRes
                End If
                Return _AvisoPrevioDescIndeniza_pRes_J
            End Get
        End Property

        Public ReadOnly Property SabadoDiaUtil_pRes() As JoinCondition
            Get
                If _SabadoDiaUtil_pRes_J Is Nothing Then
                    _SabadoDiaUtil_pRes_J = TearOff.SabadoDiaUtil_pRes
                End If
                Return _SabadoDiaUtil_pRes_J
            End Get
        End Property

        Public ReadOnly Property ParamDataAvisoSind_pRes() As JoinCondition
            Get
                If _ParamDataAvisoSind_pRes_J Is Nothing Then
                    _ParamDataAvisoSind_pRes_J = TearOff.ParamDataAvisoSind_pRes
                End If
                Return _ParamDataAvisoSind_pRes_J
            End Get
        End Property

        Public ReadOnly Property ValorMediasAvisoPrevio_pRes() As JoinCondition
            Get
                If _ValorMediasAvisoPrevio_pRes_J Is Nothing Then
                    _ValorMediasAvisoPrevio_pRes_J = TearOff.ValorMediasAvisoPrevio_pRes
                End If
                Return _ValorMediasAvisoPrevio_pRes_J
            End Get
        End Property

        Public ReadOnly Property QtdeMesesAvisoPrevio_pRes() As JoinCondition
            Get
                If _QtdeMesesAvisoPrevio_pRes_J Is Nothing Then
                    _QtdeMesesAvisoPrevio_pRes_J = TearOff.QtdeMesesAvisoPrevio_pRes
                End If
                Return _QtdeMesesAvisoPrevio_pRes_J
            End Get
        End Property

        Public ReadOnly Property MediasAvisoPrevioSeparado_pRes() As JoinCondition
            Get
                If _MediasAvisoPrevioSeparado_pRes_J Is Nothing Then
                    _MediasAvisoPrevioSeparado_pRes_J = TearOff.MediasAvisoPrevioSeparado_pRes
                End If
                Return _MediasAvisoPrevioSeparado_pRes_J
            End Get
        End Property

        Public ReadOnly Property MotDesligamento_pRes() As JoinCondition
            Get
                If _MotDesligamento_pRes_J Is Nothing Then
                    ' Last of the per-column join properties. A new column needs a property here,
                    ' a tear-off property, a _J field and a line in ClearJoinConditions.
                    _MotDesligamento_pRes_J = TearOff.MotDesligamento_pRes
                End If
                Return _MotDesligamento_pRes_J
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Looks a condition up by column name before creating one, so repeated reads return the
        ''' same JoinCondition even without the caches in JoinClause.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Stores the JoinParameter whose JoinConditions dictionary every property below reads
            ''' and writes.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCapRH_pRes() As JoinCondition
                Get
                    Dim jcodition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_pRes) Then
                        ' A condition found here is returned untouched, whether it was created
                        ' earlier by a tear-off or by AddJoinCondition with a bare key.
                        jcodition = _clause.JoinConditions.Item(ColumnNames.NumCapRH_pRes)
                    Else
                        ' New conditions use Equal and no value, with the table name
                        ' "ParametroRescisao" as the last argument; AddJoinCondition passes
                        ' Nothing in that position.
                        jcodition = New JoinCondition(ColumnNames.NumCapRH_pRes, Parameters.NumCapRH_pRes, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroRescisao")
                        ' Once it is registered, later reads from any wrapper over this
                        ' JoinParameter find this condition by key instead of creating another.
                        _clause.AddJoinCondition(jcodition)
                    End If
                    Return jcodition
                End Get
            End Property

            Public ReadOnly Property Num_pRes() As JoinCondition
                Get
                    Dim jcodition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_pRes) Then
                        jcodition = _clause.JoinConditions.Item(ColumnNames.Num_pRes)
                    Else
                        ' Key column created the same way as the rest. Each new condition carries
                        ' the table name "ParametroRescisao".
                        jcodition = New JoinCondition(ColumnNames.Num_pRes, Parameters.Num_pRes, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroRescisao")
                        _clause.AddJoinCondition(jcodition)
                    End If
                    Return jcodition
                End Get
            End Property

            Public ReadOnly Property RemuneracaoComMedia_pRes() As JoinCondition
                Get
                    Dim jcodition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.RemuneracaoComMedia_pRes) Then
                        jcodition = _clause.JoinConditions.Item(ColumnNames.RemuneracaoComMedia_pRes)
                    Else
                        jcodition = New JoinCondition(ColumnNames.RemuneracaoComMedia_pRes, Parameters.RemuneracaoComMedia_pRes, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroRescisao")
                        _clause.AddJoinCondition(jcodition)
                    End If
                    Return jcodition
                End Get
            End Property

            Public ReadOnly Property AvisoPrevioTempoServ_pRes() As JoinCondition
                Get
                    Dim jcodition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.AvisoPrevioTempoServ_pRes) Then
                        jcodition = _clause.JoinConditions.Item(ColumnNames.AvisoPrevioTempoServ_pRes)
                    Else
                        jcodition = New JoinCondition(ColumnNames.AvisoPrevioTempoServ_pRes, Parameters.AvisoPrevioTempoServ_pRes, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroRescisao")
                        _clause.AddJoinCondition(jcodition)
                    End If
                    Return jcodition
                End Get
            End Property

            Public ReadOnly Property MediasSeparadas_pRes() As JoinCondition
                Get
                    Dim jcodition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.MediasSeparadas_pRes) Then
                        jcodition = _clause.JoinConditions.Item(ColumnNames.MediasSeparadas_pRes)
                    Else
                        jcodition = New JoinCondition(ColumnNames.MediasSeparadas_pRes, Parameters.MediasSeparadas_pRes, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroRescisao")
                        _clause.AddJoinCondition(jcodition)
                    End If
                    Return jcodition
                End Get
            End Property

            Public ReadOnly Property DescontaFaltasFerias_pRes() As JoinCondition
                Get
                    Dim jcodition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DescontaFaltasFerias_pRes) Then
                        jcodition = _clause.JoinConditions.Item(ColumnNames.DescontaFaltasFerias_pRes)
                    Else
                        jcodition = New JoinCondition(ColumnNames.DescontaFaltasFerias_pRes, Parameters.DescontaFaltasFerias_pRes, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroRescisao")
                        _clause.AddJoinCondition(jcodition)
                    End If
                    Return jcodition
                End Get
            End Property

            Public ReadOnly Property DescontaFaltasDecTerc_pRes() As JoinCondition
                Get
                    Dim jcodition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DescontaFaltasDecTerc_pRes) Then
                        jcodition = _clause.JoinConditions.Item(ColumnNames.DescontaFaltasDecTerc_pRes)
                    Else
                        jcodition = New JoinCondition(ColumnNames.DescontaFaltasDecTerc_pRes, Parameters.DescontaFaltasDecTerc_pRes, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroRescisao")
                        _clause.AddJoinCondition(jcodition)
                    End If
                    Return jcodition
                End Get
            End Property

            Public ReadOnly Property CulpaReciproca_pRes() As JoinCondition
                Get
                    Dim jcodition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CulpaReciproca_pRes) Then
                        jcodition = _clause.JoinConditions.Item(ColumnNames.CulpaReciproca_pRes)
                    Else
                        jcodition = New JoinCondition(ColumnNames.CulpaReciproca_pRes, Parameters.CulpaReciproca_pRes, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroRescisao")
                        _clause.AddJoinCondition(jcodition)
                    End If
                    Return jcodition
                End Get
            End Property

            Public ReadOnly Property PorcCulpaReciproca_pRes() As JoinCondition
                Get
                    Dim jcodition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.PorcCulpaReciproca_pRes) Then
                        jcodition = _clause.JoinConditions.Item(ColumnNames.PorcCulpaReciproca_pRes)
                    Else
                        ' PorcCulpaReciproca_pRes is a Double column. A join on it compares
                        ' floating values for exact equality under the default operand.
                        jcodition = New JoinCondition(ColumnNames.PorcCulpaReciproca_pRes, Parameters.PorcCulpaReciproca_pRes, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroRescisao")
                        _clause.AddJoinCondition(jcodition)
                    End If
                    Return jcodition
                End Get
            End Property

            Public ReadOnly Property SemValor_pRes() As JoinCondition
                Get
                    Dim jcodition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.SemValor_pRes) Then
                        jcodition = _clause.JoinConditions.Item(ColumnNames.SemValor_pRes)
                    Else
                        jcodition = New JoinCondition(ColumnNames.SemValor_pRes, Parameters.SemValor_pRes, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroRescisao")
                        _clause.AddJoinCondition(jcodition)
                    End If
                    Return jcodition
                End Get
            End Property

            Public ReadOnly Property AvisoPrevioSemMedias_pRes() As JoinCondition
                Get
                    Dim jcodition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.AvisoPrevioSemMedias_pRes) Then
                        jcodition = _clause.JoinConditions.Item(ColumnNames.AvisoPrevioSemMedias_pRes)
                    Else
                        jcodition = New JoinCondition(ColumnNames.AvisoPrevioSemMedias_pRes, Parameters.AvisoPrevioSemMedias_pRes, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroRescisao")
                        _clause.AddJoinCondition(jcodition)
                    End If
                    Return jcodition
                End Get
            End Property

            Public ReadOnly Property MultaIdeniza_pRes() As JoinCondition
                Get
                    Dim jcodition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.MultaIdeniza_pRes) Then
                        jcodition = _clause.JoinConditions.Item(ColumnNames.MultaIdeniza_pRes)
                    Else
                        jcodition = New JoinCondition(ColumnNames.MultaIdeniza_pRes, Parameters.MultaIdeniza_pRes, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroRescisao")
                        _clause.AddJoinCondition(jcodition)
                    End If
                    Return jcodition
                End Get
            End Property

            Public ReadOnly Property DataDispensaAviso_pRes() As JoinCondition
                Get
                    Dim jcodition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataDispensaAviso_pRes) Then
                        jcodition = _clause.JoinConditions.Item(ColumnNames.DataDispensaAviso_pRes)
                    Else
                        ' Date column joined with Equal by default, so the time part takes part in
                        ' the match.
                        jcodition = New JoinCondition(ColumnNames.DataDispensaAviso_pRes, Parameters.DataDispensaAviso_pRes, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroRescisao")
                        _clause.AddJoinCondition(jcodition)
                    End If
                    Return jcodition
                End Get
            End Property

            Public ReadOnly Property MediasDsrSeparada_pRes() As JoinCondition
                Get
                    Dim jcodition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.MediasDsrSeparada_pRes) Then
                        jcodition = _clause.JoinConditions.Item(ColumnNames.MediasDsrSeparada_pRes)
                    Else
                        jcodition = New JoinCondition(ColumnNames.MediasDsrSeparada_pRes, Parameters.MediasDsrSeparada_pRes, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroRescisao")
                        _clause.AddJoinCondition(jcodition)
                    End If
                    Return jcodition
                End Get
            End Property

            Public ReadOnly Property AvisoPrevioDescIndeniza_pRes() As JoinCondition
                Get
                    Dim jcodition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.AvisoPrevioDescIndeniza_pRes) Then
                        jcodition = _clause.JoinConditions.Item(ColumnNames.AvisoPrevioDescIndeniza_pRes)
                    Else
                        jcodition = New JoinCondition(ColumnNames.AvisoPrevioDescIndeniza_pRes, Parameters.AvisoPrevioDescIndeniza_pRes, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroRescisao")
                        _clause.AddJoinCondition(jcodition)
                    End If
                    Return jcodition
                End Get
            End Property

            Public ReadOnly Property SabadoDiaUtil_pRes() As JoinCondition
                Get
                    Dim jcodition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.SabadoDiaUtil_pRes) Then
                        jcodition = _clause.JoinConditions.Item(ColumnNames.SabadoDiaUtil_pRes)
                    Else
                        jcodition = New JoinCondition(ColumnNames.SabadoDiaUtil_pRes, Parameters.SabadoDiaUtil_pRes, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroRescisao")
                        _clause.AddJoinCondition(jcodition)
                    End If
                    Return jcodition
                End Get
            End Property

            Public ReadOnly Property ParamDataAvisoSind_pRes() As JoinCondition
                Get
                    Dim jcodition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ParamDataAvisoSind_pRes) Then
                        jcodition = _clause.JoinConditions.Item(ColumnNames.ParamDataAvisoSind_pRes)
                    Else
                        jcodition = New JoinCondition(ColumnNames.ParamDataAvisoSind_pRes, Parameters.ParamDataAvisoSind_pRes, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroRescisao")
                        _clause.AddJoinCondition(jcodition)
                    End If
                    Return jcodition
                End Get
            End Property

            Public ReadOnly Property ValorMediasAvisoPrevio_pRes() As JoinCondition
                Get
                    Dim jcodition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorMediasAvisoPrevio_pRes) Then
                        jcodition = _clause.JoinConditions.Item(ColumnNames.ValorMediasAvisoPrevio_pRes)
                    Else
                        jcodition = New JoinCondition(ColumnNames.ValorMediasAvisoPrevio_pRes, Parameters.ValorMediasAvisoPrevio_pRes, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroRescisao")
                        _clause.AddJoinCondition(jcodition)
                    End If
                    Return jcodition
                End Get
            End Property

            Public ReadOnly Property QtdeMesesAvisoPrevio_pRes() As JoinCondition
                Get
                    Dim jcodition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.QtdeMesesAvisoPrevio_pRes) Then
                        jcodition = _clause.JoinConditions.Item(ColumnNames.QtdeMesesAvisoPrevio_pRes)
                    Else
                        jcodition = New JoinCondition(ColumnNames.QtdeMesesAvisoPrevio_pRes, Parameters.QtdeMesesAvisoPrevio_pRes, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroRescisao")
                        _clause.AddJoinCondition(jcodition)
                    End If
                    Return jcodition
                End Get
            End Property

            Public ReadOnly Property MediasAvisoPrevioSeparado_pRes() As JoinCondition
                Get
                    Dim jcodition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.MediasAvisoPrevioSeparado_pRes) Then
                        jcodition = _clause.JoinConditions.Item(ColumnNames.MediasAvisoPrevioSeparado_pRes)
                    Else
                        jcodition = New JoinCondition(ColumnNames.MediasAvisoPrevioSeparado_pRes, Parameters.MediasAvisoPrevioSeparado_pRes, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroRescisao")
                        _clause.AddJoinCondition(jcodition)
                    End If
                    Return jcodition
                End Get
            End Property

            Public ReadOnly Property MotDesligamento_pRes() As JoinCondition
                Get
                    Dim jcodition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.MotDesligamento_pRes) Then
                        jcodition = _clause.JoinConditions.Item(ColumnNames.MotDesligamento_pRes)
                    Else
                        ' The text column, created with the VarChar size-2 parameter from
                        ' Parameters.
                        jcodition = New JoinCondition(ColumnNames.MotDesligamento_pRes, Parameters.MotDesligamento_pRes, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroRescisao")
                        _clause.AddJoinCondition(jcodition)
                    End If
                    Return jcodition
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter given to the constructor, shared by all 21 lookups.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Caches for the join properties, local to this wrapper. Because JoinsProxy returns a new
        ''' wrapper on each lookup, these start as Nothing every time an alias is looked up.
        ''' </summary>
        Private _NumCapRH_pRes_J As JoinCondition = Nothing
        Private _Num_pRes_J As JoinCondition = Nothing
        Private _RemuneracaoComMedia_pRes_J As JoinCondition = Nothing
        Private _AvisoPrevioTempoServ_pRes_J As JoinCondition = Nothing
        Private _MediasSeparadas_pRes_J As JoinCondition = Nothing
        Private _DescontaFaltasFerias_pRes_J As JoinCondition = Nothing
        Private _DescontaFaltasDecTerc_pRes_J As JoinCondition = Nothing
        Private _CulpaReciproca_pRes_J As JoinCondition = Nothing
        Private _PorcCulpaReciproca_pRes_J As JoinCondition = Nothing
        Private _SemValor_pRes_J As JoinCondition = Nothing
        Private _AvisoPrevioSemMedias_pRes_J As JoinCondition = Nothing
        Private _MultaIdeniza_pRes_J As JoinCondition = Nothing
        Private _DataDispensaAviso_pRes_J As JoinCondition = Nothing
        Private _MediasDsrSeparada_pRes_J As JoinCondition = Nothing
        Private _AvisoPrevioDescIndeniza_pRes_J As JoinCondition = Nothing
        Private _SabadoDiaUtil_pRes_J As JoinCondition = Nothing
        Private _ParamDataAvisoSind_pRes_J As JoinCondition = Nothing
        Private _ValorMediasAvisoPrevio_pRes_J As JoinCondition = Nothing
        Private _QtdeMesesAvisoPrevio_pRes_J As JoinCondition = Nothing
        Private _MediasAvisoPrevioSeparado_pRes_J As JoinCondition = Nothing
        Private _MotDesligamento_pRes_J As JoinCondition = Nothing
        ''' <summary>
        ''' Set once in the constructor. AddResultColumn, ClearResultColumn, ClearJoinConditions and
        ''' AddJoinCondition all act through it.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Created lazily by the TearOff property from _joinparameter.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
    End Class
#End Region

#Region "JoinsProxy"

    ''' <summary>
    ''' Joined tables, looked up by alias. Item builds a new JoinClause on every call and returns
    ''' Nothing for an alias not in the list, so callers must check the result before use.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains guards the base Item, which is never called for an unknown alias.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is created each time; the join state lives in the
                    ' JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' The caller gets Nothing rather than an exception. Reading a column property
                    ' on that result without a check raises NullReferenceException.
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

    ''' <summary>
    ''' Created by the Joins property and handed to the Query at the same moment, and Nothing until
    ''' then.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

#Region "Properties "

    ''' <summary>
    ''' Typed accessors go through GetField, passing both the Field slot kept in MyFields and the
    ''' column name. The name must match a ColumnNames constant.
    ''' </summary>
    Public Overridable Property NumCapRH_pRes As Integer
        Get
            ' GetInteger converts the value that GetField resolves for this column. The setter
            ' passes the same slot and name to SetInteger, and every typed property below has this
            ' shape.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCapRH_pRes, ColumnNames.NumCapRH_pRes))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumCapRH_pRes, ColumnNames.NumCapRH_pRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' Num_pRes maps to TinyInt, so values run from 0 to 255, the range of Byte.
    ''' </summary>
    Public Overridable Property Num_pRes As Byte
        Get
            ' Num_pRes is half of the composite key, and AddNew and GetInfoData copy it without a
            ' null check, as they do NumCapRH_pRes.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Num_pRes, ColumnNames.Num_pRes))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Num_pRes, ColumnNames.Num_pRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' The first of 12 Boolean columns. Every one of them uses GetBoolean and SetBoolean here and
    ''' GetBooleanAsString in its string form.
    ''' </summary>
    Public Overridable Property RemuneracaoComMedia_pRes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.RemuneracaoComMedia_pRes, ColumnNames.RemuneracaoComMedia_pRes))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.RemuneracaoComMedia_pRes, ColumnNames.RemuneracaoComMedia_pRes), Value)
        End Set
    End Property

    Public Overridable Property AvisoPrevioTempoServ_pRes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.AvisoPrevioTempoServ_pRes, ColumnNames.AvisoPrevioTempoServ_pRes))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.AvisoPrevioTempoServ_pRes, ColumnNames.AvisoPrevioTempoServ_pRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte, like Num_pRes, and bound as TinyInt, although it sits among the Boolean columns. Its
    ''' string form goes through GetByteAsString and SetByteAsString.
    ''' </summary>
    Public Overridable Property MediasSeparadas_pRes As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.MediasSeparadas_pRes, ColumnNames.MediasSeparadas_pRes))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.MediasSeparadas_pRes, ColumnNames.MediasSeparadas_pRes), Value)
        End Set
    End Property

    Public Overridable Property DescontaFaltasFerias_pRes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.DescontaFaltasFerias_pRes, ColumnNames.DescontaFaltasFerias_pRes))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.DescontaFaltasFerias_pRes, ColumnNames.DescontaFaltasFerias_pRes), Value)
        End Set
    End Property

    Public Overridable Property DescontaFaltasDecTerc_pRes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.DescontaFaltasDecTerc_pRes, ColumnNames.DescontaFaltasDecTerc_pRes))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.DescontaFaltasDecTerc_pRes, ColumnNames.DescontaFaltasDecTerc_pRes), Value)
        End Set
    End Property

    Public Overridable Property CulpaReciproca_pRes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.CulpaReciproca_pRes, ColumnNames.CulpaReciproca_pRes))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.CulpaReciproca_pRes, ColumnNames.CulpaReciproca_pRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double in code. Its parameter is built from adDouble with 8 and 6, where
    ''' ValorMediasAvisoPrevio_pRes and QtdeMesesAvisoPrevio_pRes pass 18 and 6.
    ''' </summary>
    Public Overridable Property PorcCulpaReciproca_pRes As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcCulpaReciproca_pRes, ColumnNames.PorcCulpaReciproca_pRes))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcCulpaReciproca_pRes, ColumnNames.PorcCulpaReciproca_pRes), Value)
        End Set
    End Property

    Public Overridable Property SemValor_pRes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.SemValor_pRes, ColumnNames.SemValor_pRes))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.SemValor_pRes, ColumnNames.SemValor_pRes), Value)
        End Set
    End Property

    Public Overridable Property AvisoPrevioSemMedias_pRes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.AvisoPrevioSemMedias_pRes, ColumnNames.AvisoPrevioSemMedias_pRes))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.AvisoPrevioSemMedias_pRes, ColumnNames.AvisoPrevioSemMedias_pRes), Value)
        End Set
    End Property

    Public Overridable Property MultaIdeniza_pRes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.MultaIdeniza_pRes, ColumnNames.MultaIdeniza_pRes))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.MultaIdeniza_pRes, ColumnNames.MultaIdeniza_pRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' Bound as SqlDbType.DateTime on insert and update.
    ''' </summary>
    Public Overridable Property DataDispensaAviso_pRes As DateTime
        Get
            ' The only DateTime property. Its string form goes through GetDateTimeAsString, so the
            ' text format is the one the base method produces.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataDispensaAviso_pRes, ColumnNames.DataDispensaAviso_pRes))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataDispensaAviso_pRes, ColumnNames.DataDispensaAviso_pRes), Value)
        End Set
    End Property

    Public Overridable Property MediasDsrSeparada_pRes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.MediasDsrSeparada_pRes, ColumnNames.MediasDsrSeparada_pRes))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.MediasDsrSeparada_pRes, ColumnNames.MediasDsrSeparada_pRes), Value)
        End Set
    End Property

    Public Overridable Property AvisoPrevioDescIndeniza_pRes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.AvisoPrevioDescIndeniza_pRes, ColumnNames.AvisoPrevioDescIndeniza_pRes))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.AvisoPrevioDescIndeniza_pRes, ColumnNames.AvisoPrevioDescIndeniza_pRes), Value)
        End Set
    End Property

    Public Overridable Property SabadoDiaUtil_pRes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.SabadoDiaUtil_pRes, ColumnNames.SabadoDiaUtil_pRes))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.SabadoDiaUtil_pRes, ColumnNames.SabadoDiaUtil_pRes), Value)
        End Set
    End Property

    Public Overridable Property ParamDataAvisoSind_pRes As Integer
        Get
            ' An Integer column bound as Int, like NumCapRH_pRes, but not part of the key, so
            ' AddNew and GetInfoData check it for null before copying.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.ParamDataAvisoSind_pRes, ColumnNames.ParamDataAvisoSind_pRes))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.ParamDataAvisoSind_pRes, ColumnNames.ParamDataAvisoSind_pRes), Value)
        End Set
    End Property

    Public Overridable Property ValorMediasAvisoPrevio_pRes As Double
        Get
            ' Double column. AddNew writes null here when the info object's column is null, so a
            ' missing value is not stored as the Double default.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorMediasAvisoPrevio_pRes, ColumnNames.ValorMediasAvisoPrevio_pRes))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValorMediasAvisoPrevio_pRes, ColumnNames.ValorMediasAvisoPrevio_pRes), Value)
        End Set
    End Property

    Public Overridable Property QtdeMesesAvisoPrevio_pRes As Double
        Get
            ' Double, so fractional values are kept. Its parameter uses the same adDouble
            ' arguments as ValorMediasAvisoPrevio_pRes.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.QtdeMesesAvisoPrevio_pRes, ColumnNames.QtdeMesesAvisoPrevio_pRes))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.QtdeMesesAvisoPrevio_pRes, ColumnNames.QtdeMesesAvisoPrevio_pRes), Value)
        End Set
    End Property

    Public Overridable Property MediasAvisoPrevioSeparado_pRes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.MediasAvisoPrevioSeparado_pRes, ColumnNames.MediasAvisoPrevioSeparado_pRes))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.MediasAvisoPrevioSeparado_pRes, ColumnNames.MediasAvisoPrevioSeparado_pRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' Bound to a VarChar parameter of size 2.
    ''' </summary>
    Public Overridable Property MotDesligamento_pRes As String
        Get
            ' The only String property. GetString reads it, and the parameter used when saving is
            ' VarChar of size 2.
            Return MyBase.GetString(MyBase.GetField(Me.fields.MotDesligamento_pRes, ColumnNames.MotDesligamento_pRes))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.MotDesligamento_pRes, ColumnNames.MotDesligamento_pRes), Value)
        End Set
    End Property


    ''' <summary>
    ''' String forms of the columns. An empty string stands for null in both directions: a null
    ''' column reads as "", and assigning "" sets the column to null instead of parsing it.
    ''' </summary>
    Public Overridable Property s_NumCapRH_pRes As String
        Get
            ' IsColumnNull is tested by name before GetField is called, so a null column never
            ' reaches GetIntegerAsString and reads as "" instead.
            If MyBase.IsColumnNull(ColumnNames.NumCapRH_pRes) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCapRH_pRes, ColumnNames.NumCapRH_pRes))
            End If
        End Get
        Set(ByVal Value As String)
            ' Non-empty text is converted by SetIntegerAsString and stored through the typed
            ' property, so it takes the same path as a direct assignment.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumCapRH_pRes)
            Else
                ' Example: "42" is passed to SetIntegerAsString, and its result goes through
                ' Me.NumCapRH_pRes. The typed setter runs only after that conversion returns.
                Me.NumCapRH_pRes = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_pRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_pRes) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Num_pRes, ColumnNames.Num_pRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_pRes)
            Else
                ' Assigning through Me.Num_pRes rather than calling SetByte directly means an
                ' override of Num_pRes in a derived class also runs for string input.
                Me.Num_pRes = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_RemuneracaoComMedia_pRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.RemuneracaoComMedia_pRes) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.RemuneracaoComMedia_pRes, ColumnNames.RemuneracaoComMedia_pRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.RemuneracaoComMedia_pRes)
            Else
                ' Only non-empty text reaches SetBooleanAsString, so which words count as true or
                ' false is decided there, not here.
                Me.RemuneracaoComMedia_pRes = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AvisoPrevioTempoServ_pRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AvisoPrevioTempoServ_pRes) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.AvisoPrevioTempoServ_pRes, ColumnNames.AvisoPrevioTempoServ_pRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.AvisoPrevioTempoServ_pRes)
            Else
                Me.AvisoPrevioTempoServ_pRes = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_MediasSeparadas_pRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.MediasSeparadas_pRes) Then
                Return String.Empty
            Else
                ' Read as a Byte in text form, not as a Boolean, matching the typed
                ' MediasSeparadas_pRes property.
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.MediasSeparadas_pRes, ColumnNames.MediasSeparadas_pRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.MediasSeparadas_pRes)
            Else
                Me.MediasSeparadas_pRes = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DescontaFaltasFerias_pRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DescontaFaltasFerias_pRes) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.DescontaFaltasFerias_pRes, ColumnNames.DescontaFaltasFerias_pRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DescontaFaltasFerias_pRes)
            Else
                Me.DescontaFaltasFerias_pRes = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DescontaFaltasDecTerc_pRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DescontaFaltasDecTerc_pRes) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.DescontaFaltasDecTerc_pRes, ColumnNames.DescontaFaltasDecTerc_pRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DescontaFaltasDecTerc_pRes)
            Else
                Me.DescontaFaltasDecTerc_pRes = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CulpaReciproca_pRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CulpaReciproca_pRes) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.CulpaReciproca_pRes, ColumnNames.CulpaReciproca_pRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CulpaReciproca_pRes)
            Else
                Me.CulpaReciproca_pRes = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcCulpaReciproca_pRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PorcCulpaReciproca_pRes) Then
                Return String.Empty
            Else
                ' The Double is turned into text by GetDoubleAsString, so its format, including
                ' the decimal separator, comes from that base method.
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcCulpaReciproca_pRes, ColumnNames.PorcCulpaReciproca_pRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PorcCulpaReciproca_pRes)
            Else
                Me.PorcCulpaReciproca_pRes = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_SemValor_pRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.SemValor_pRes) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.SemValor_pRes, ColumnNames.SemValor_pRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.SemValor_pRes)
            Else
                Me.SemValor_pRes = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AvisoPrevioSemMedias_pRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AvisoPrevioSemMedias_pRes) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.AvisoPrevioSemMedias_pRes, ColumnNames.AvisoPrevioSemMedias_pRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.AvisoPrevioSemMedias_pRes)
            Else
                Me.AvisoPrevioSemMedias_pRes = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_MultaIdeniza_pRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.MultaIdeniza_pRes) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.MultaIdeniza_pRes, ColumnNames.MultaIdeniza_pRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.MultaIdeniza_pRes)
            Else
                Me.MultaIdeniza_pRes = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataDispensaAviso_pRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataDispensaAviso_pRes) Then
                Return String.Empty
            Else
                ' A non-null date becomes text through GetDateTimeAsString, and a null date gives
                ' "".
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataDispensaAviso_pRes, ColumnNames.DataDispensaAviso_pRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataDispensaAviso_pRes)
            Else
                ' SetDateTimeAsString parses the text before DataDispensaAviso_pRes is set, so the
                ' accepted date formats are those of that base method.
                Me.DataDispensaAviso_pRes = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_MediasDsrSeparada_pRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.MediasDsrSeparada_pRes) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.MediasDsrSeparada_pRes, ColumnNames.MediasDsrSeparada_pRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.MediasDsrSeparada_pRes)
            Else
                Me.MediasDsrSeparada_pRes = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AvisoPrevioDescIndeniza_pRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AvisoPrevioDescIndeniza_pRes) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.AvisoPrevioDescIndeniza_pRes, ColumnNames.AvisoPrevioDescIndeniza_pRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.AvisoPrevioDescIndeniza_pRes)
            Else
                Me.AvisoPrevioDescIndeniza_pRes = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_SabadoDiaUtil_pRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.SabadoDiaUtil_pRes) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.SabadoDiaUtil_pRes, ColumnNames.SabadoDiaUtil_pRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.SabadoDiaUtil_pRes)
            Else
                Me.SabadoDiaUtil_pRes = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ParamDataAvisoSind_pRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ParamDataAvisoSind_pRes) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.ParamDataAvisoSind_pRes, ColumnNames.ParamDataAvisoSind_pRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ParamDataAvisoSind_pRes)
            Else
                ' Routed through the typed setter, the same path a direct Integer assignment
                ' takes.
                Me.ParamDataAvisoSind_pRes = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorMediasAvisoPrevio_pRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorMediasAvisoPrevio_pRes) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorMediasAvisoPrevio_pRes, ColumnNames.ValorMediasAvisoPrevio_pRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorMediasAvisoPrevio_pRes)
            Else
                Me.ValorMediasAvisoPrevio_pRes = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_QtdeMesesAvisoPrevio_pRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.QtdeMesesAvisoPrevio_pRes) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.QtdeMesesAvisoPrevio_pRes, ColumnNames.QtdeMesesAvisoPrevio_pRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.QtdeMesesAvisoPrevio_pRes)
            Else
                Me.QtdeMesesAvisoPrevio_pRes = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_MediasAvisoPrevioSeparado_pRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.MediasAvisoPrevioSeparado_pRes) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.MediasAvisoPrevioSeparado_pRes, ColumnNames.MediasAvisoPrevioSeparado_pRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.MediasAvisoPrevioSeparado_pRes)
            Else
                Me.MediasAvisoPrevioSeparado_pRes = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_MotDesligamento_pRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.MotDesligamento_pRes) Then
                Return String.Empty
            Else
                ' GetStringAsString is used even though the column is already text, keeping this
                ' property in the same shape as the others.
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.MotDesligamento_pRes, ColumnNames.MotDesligamento_pRes))
            End If
        End Get
        Set(ByVal Value As String)
            ' For this text column, an empty string is stored as null, so an empty value cannot be
            ' kept through this property.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.MotDesligamento_pRes)
            Else
                ' Non-empty text goes through SetStringAsString and then the typed setter. The
                ' parameter for this column is declared with size 2 when the row is saved.
                Me.MotDesligamento_pRes = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' One WhereClause per entity, created on first use, so cached conditions persist across reads
    ''' of Where.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' Me is passed as the BusinessEntity, so this clause registers its conditions into
                ' this entity's Query under this entity's QuerySource.
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same lazy pattern as Where: one AggregateClause per entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                ' Me is passed as the entity, so aggregates registered through this clause go to
                ' this entity's Query.
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Backing field for Aggregate. Nothing in this class resets it, so the same clause and its
    ''' caches last for the entity's life.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' Builds an INSERT that lists all 21 columns with positional "?" values.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        ' A new command on every call, so no parameters or text from an earlier insert carry over.
        Dim cmd As Command = New CommandClass()
        Dim strSql As StringBuilder = New StringBuilder()
        ' Filled in step with strSql: one "?," for each "[column]," appended there.
        Dim strValues As StringBuilder = New StringBuilder()

        ' adCmdText means the text built below is sent as SQL, not as a stored procedure name.
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The parameters must be appended before the text is built, because the loop below reads
        ' them to produce the column list.
        Me.CreateParameters(cmd)

        ' The column list and the "?" placeholders are built in the same loop over cmd.Parameters,
        ' so the nth column always lines up with the nth positional value. Reordering
        ' CreateParameters moves both together. Building either list from another source would
        ' break that pairing.
        For Each p As Parameter In cmd.Parameters
            strSql.Append("[")
            ' The column name is the parameter name with "@" removed. Every entry in Parameters
            ' must therefore stay named "@" followed by its exact column name; for example
            ' "@Num_pRes" becomes "[Num_pRes]".
            strSql.Append(p.Name.Replace("@", ""))
            strSql.Append("],")
            strValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. For two parameters the builders hold
        ' "[NumCapRH_pRes],[Num_pRes]," and "?,?,", and the results are
        ' "[NumCapRH_pRes],[Num_pRes]" and "?,?". With no parameters, Length - 1 would be -1 and
        ' ToString would throw; CreateParameters always appends 21, so that case is not reached
        ' here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSql.ToString(0, strSql.Length - 1), strValues.ToString(0, strValues.Length - 1))
        ' The returned command holds the 21 parameters from CreateParameters and the text built
        ' from them. Nothing in this method assigns their values.
        Return cmd

    End Function

    ''' <summary>
    ''' Update command over the same 21 parameters as the insert.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        ' A fresh command for each update, with the same command type as insert.
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        ' GetSQLUpdate receives the same parameter collection, so the update text follows the
        ' order set by CreateParameters.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        ' The update text comes entirely from GetSQLUpdate. This method only supplies the command
        ' type and the ordered parameters.
        Return cmd

    End Function

    ''' <summary>
    ''' Deletes by the composite key only; no other column takes part.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim strSql As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Only the two key parameters go on the delete command, Num_pRes first and NumCapRH_pRes
        ' second, matching LoadByPrimaryKey.
        cmd.Parameters.Append(Parameters.Num_pRes)
        ' NumCapRH_pRes is appended second, so the declaration text produced next lists @Num_pRes
        ' first.
        cmd.Parameters.Append(Parameters.NumCapRH_pRes)

        ' The declaration text comes first and the DELETE is appended to it. Assigning CommandText
        ' afresh on the next line would drop the declarations.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' CriaDeclaracaoParametros is given the command here, where LoadByPrimaryKey gives it a
        ' ListDictionary. In both places the declaration text comes first and the statement with
        ' GetWherePrimaryKey follows.
        cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        ' Only the two key parameters are on this command, so no other column can affect which row
        ' is deleted.
        Return cmd

    End Function

    ''' <summary>
    ''' This is the single source of the 21 parameters for both insert and update. The append order
    ''' sets the order of columns and positional values in both commands. A new column needs a line
    ''' here plus matching entries in Parameters and ColumnNames.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        ' The key columns come first, NumCapRH_pRes then Num_pRes, the order GetPrimaryKeyFields
        ' returns. In the insert they are therefore the first two columns and the first two
        ' placeholders.
        cmd.Parameters.Append(Parameters.NumCapRH_pRes)
        cmd.Parameters.Append(Parameters.Num_pRes)
        cmd.Parameters.Append(Parameters.RemuneracaoComMedia_pRes)
        cmd.Parameters.Append(Parameters.AvisoPrevioTempoServ_pRes)
        cmd.Parameters.Append(Parameters.MediasSeparadas_pRes)
        cmd.Parameters.Append(Parameters.DescontaFaltasFerias_pRes)
        cmd.Parameters.Append(Parameters.DescontaFaltasDecTerc_pRes)
        cmd.Parameters.Append(Parameters.CulpaReciproca_pRes)
        cmd.Parameters.Append(Parameters.PorcCulpaReciproca_pRes)
        cmd.Parameters.Append(Parameters.SemValor_pRes)
        cmd.Parameters.Append(Parameters.AvisoPrevioSemMedias_pRes)
        cmd.Parameters.Append(Parameters.MultaIdeniza_pRes)
        ' DataDispensaAviso_pRes is the thirteenth parameter appended, so it is the thirteenth
        ' column and the thirteenth ? in the insert text.
        cmd.Parameters.Append(Parameters.DataDispensaAviso_pRes)
        cmd.Parameters.Append(Parameters.MediasDsrSeparada_pRes)
        cmd.Parameters.Append(Parameters.AvisoPrevioDescIndeniza_pRes)
        cmd.Parameters.Append(Parameters.SabadoDiaUtil_pRes)
        cmd.Parameters.Append(Parameters.ParamDataAvisoSind_pRes)
        cmd.Parameters.Append(Parameters.ValorMediasAvisoPrevio_pRes)
        cmd.Parameters.Append(Parameters.QtdeMesesAvisoPrevio_pRes)
        cmd.Parameters.Append(Parameters.MediasAvisoPrevioSeparado_pRes)
        ' Appended last, so the insert column list ends with [MotDesligamento_pRes] and the values
        ' list with its final ?.
        cmd.Parameters.Append(Parameters.MotDesligamento_pRes)

    End Sub

    ''' <summary>
    ''' The key is composite, NumCapRH_pRes then Num_pRes. The same pair is appended by the delete
    ''' command and by LoadByPrimaryKey, and AddNew and Delete look rows up by it.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The array order, NumCapRH_pRes then Num_pRes, differs from LoadByPrimaryKey and the
        ' delete command, which both append Num_pRes first.
        Return New String() {ColumnNames.NumCapRH_pRes, ColumnNames.Num_pRes}
    End Function

    ''' <summary>
    ''' Positions the cursor by zero-based index by rewinding and stepping forward, so the cost
    ''' grows with Index. For example, Index 3 makes three MoveNext calls and lands on the fourth
    ''' row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim i As Integer

        ' An index past the end steps over every row and leaves the cursor on the last row
        ' instead of raising an error. An empty set takes this branch for Index 0.
        If Index >= MyBase.RowCount Then
            ' Starting from the first row, MoveNext is called RowCount - 1 times, which walks to
            ' the last row.
            MyBase.Rewind()
            ' Example: RowCount 5 and Index 9. After Rewind, i runs from 0 to 3, making four
            ' MoveNext calls that end on the fifth row. With RowCount 1, the loop is 0 To -1 and
            ' makes no call.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
            ' Returns at once, so the steps below never run for an index at or past the end.
            Return
        End If

        ' Zero or a negative index means the first row.
        If Index <= 0 Then
            ' Rewind alone places the cursor on the first row, and no stepping is needed.
            MyBase.Rewind()
            Return
        End If

        ' For Index 4 in a set of 10 rows, this Rewind is followed by four MoveNext calls, ending
        ' on the fifth row.
        MyBase.Rewind()
        ' Index 1 makes one step and lands on the second row.
        For i = 0 To Index - 1
            MyBase.MoveNext()
        Next

    End Sub

    ''' <summary>
    ''' The list is created once and passed to Query.SetJoins at the same moment, so joins added
    ''' through it are the ones the Query holds. Later reads return the same list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' Checked on every read. The list is created and SetJoins is called together, only on
            ' the first read.
            If (Me._joins Is Nothing) Then

                Me._joins = New JoinsProxy()
                ' SetJoins is called only here, once. Assigning a new list to _joins elsewhere
                ' without calling SetJoins would leave the Query holding the old list.
                Me.Query.SetJoins(Me._joins)

            End If

            ' Later reads return this same list, whose entries JoinsProxy.Item wraps on each
            ' lookup.
            Return Me._joins

        End Get
    End Property

    ''' <summary>
    ''' Shared check run by AddNew, Insert and Alter before any value is copied. ValidaDadosNotNull
    ''' raises ExceptionValoresInvalidos when its message text is not empty. The bare Throw keeps
    ''' the original stack.
    ''' </summary>
    Private Sub ValidaDados(objParametroRescisaoInfo As ParametroRescisaoInfo)
        Try
            ' An exception from the check reaches the caller with no message added here, so the
            ' caller sees the exception ValidaDadosNotNull raised.
            ValidaDadosNotNull(objParametroRescisaoInfo)
        Catch ex As Exception
            'Repassa a exceção para camada de apresentação
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(NumCapRH_pRes As Integer, Num_pRes As Byte)
    End Sub

    Private Sub ValidaDadosNotNull(objParametroRescisaoInfo As ParametroRescisaoInfo)
        Dim sMsgErro As String = ""

        Try
            ' Any text placed in sMsgErro before this test is raised as a single
            ' ExceptionValoresInvalidos, so all messages gathered above reach the caller together.
            If Not sMsgErro = "" Then
                Throw New ExceptionValoresInvalidos("", sMsgErro)
            End If
        Catch ex As Exception
            'Repassa a exceção para camada de apresentação
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Fills the in-memory row for this key. A new row is added when the set is empty or the key is
    ''' not found; otherwise the existing row is overwritten in place.
    ''' </summary>
    Public Overloads Sub AddNew(objParametroRescisaoInfo As ParametroRescisaoInfo)
        Try
            ' Validation runs before any row is added or searched, so a failed check leaves the
            ' row set and cursor as they were.
            ValidaDados(objParametroRescisaoInfo)
            ' With no rows there is nothing to search, so FindByPrimaryKey is skipped and a row is
            ' added directly.
            If Me.RowCount = 0 Then
                MyBase.AddNew()
            Else
                ' FindByPrimaryKey moves the cursor. The Eof test that follows reads where the
                ' search ended.
                Me.FindByPrimaryKey(objParametroRescisaoInfo)
                ' Eof after the search means the key is absent. Otherwise the cursor stays on the
                ' matching row, and the assignments below replace its values.
                If Me.DefaultView.Eof Then
                    MyBase.AddNew()
                End If
            End If

            ' The key fields are copied without a null check, so the info object must carry both.
            NumCapRH_pRes = objParametroRescisaoInfo.NumCapRH_pRes
            ' Both key fields are written before the other columns, so a row just added by
            ' MyBase.AddNew gets its key first.
            Num_pRes = objParametroRescisaoInfo.Num_pRes
            ' A null in the info object becomes a null in the row rather than the type's default
            ' value. Each column below repeats this pattern.
            If objParametroRescisaoInfo.IsColumnNull(objParametroRescisaoInfo.ColumnNames().RemuneracaoComMedia_pRes) Then
                ' The column name comes from the info object's ColumnNames(), and the null is then
                ' set on this entity's row under that name.
                Me.SetColumnNull(objParametroRescisaoInfo.ColumnNames().RemuneracaoComMedia_pRes)
            Else
                RemuneracaoComMedia_pRes = objParametroRescisaoInfo.RemuneracaoComMedia_pRes
            End If
            If objParametroRescisaoInfo.IsColumnNull(objParametroRescisaoInfo.ColumnNames().AvisoPrevioTempoServ_pRes) Then
                Me.SetColumnNull(objParametroRescisaoInfo.ColumnNames().AvisoPrevioTempoServ_pRes)
            Else
                AvisoPrevioTempoServ_pRes = objParametroRescisaoInfo.AvisoPrevioTempoServ_pRes
            End If
            If objParametroRescisaoInfo.IsColumnNull(objParametroRescisaoInfo.ColumnNames().MediasSeparadas_pRes) Then
                Me.SetColumnNull(objParametroRescisaoInfo.ColumnNames().MediasSeparadas_pRes)
            Else
                MediasSeparadas_pRes = objParametroRescisaoInfo.MediasSeparadas_pRes
            End If
            If objParametroRescisaoInfo.IsColumnNull(objParametroRescisaoInfo.ColumnNames().DescontaFaltasFerias_pRes) Then
                Me.SetColumnNull(objParametroRescisaoInfo.ColumnNames().DescontaFaltasFerias_pRes)
            Else
                DescontaFaltasFerias_pRes = objParametroRescisaoInfo.DescontaFaltasFerias_pRes
            End If
            If objParametroRescisaoInfo.IsColumnNull(objParametroRescisaoInfo.ColumnNames().DescontaFaltasDecTerc_pRes) Then
                Me.SetColumnNull(objParametroRescisaoInfo.ColumnNames().DescontaFaltasDecTerc_pRes)
            Else
                DescontaFaltasDecTerc_pRes = objParametroRescisaoInfo.DescontaFaltasDecTerc_pRes
            End If
            If objParametroRescisaoInfo.IsColumnNull(objParametroRescisaoInfo.ColumnNames().CulpaReciproca_pRes) Then
                Me.SetColumnNull(objParametroRescisaoInfo.ColumnNames().CulpaReciproca_pRes)
            Else
                CulpaReciproca_pRes = objParametroRescisaoInfo.CulpaReciproca_pRes
            End If
            If objParametroRescisaoInfo.IsColumnNull(objParametroRescisaoInfo.ColumnNames().PorcCulpaReciproca_pRes) Then
                Me.SetColumnNull(objParametroRescisaoInfo.ColumnNames().PorcCulpaReciproca_pRes)
            Else
                PorcCulpaReciproca_pRes = objParametroRescisaoInfo.PorcCulpaReciproca_pRes
            End If
            If objParametroRescisaoInfo.IsColumnNull(objParametroRescisaoInfo.ColumnNames().SemValor_pRes) Then
                Me.SetColumnNull(objParametroRescisaoInfo.ColumnNames().SemValor_pRes)
            Else
                SemValor_pRes = objParametroRescisaoInfo.SemValor_pRes
            End If
            If objParametroRescisaoInfo.IsColumnNull(objParametroRescisaoInfo.ColumnNames().AvisoPrevioSemMedias_pRes) Then
                Me.SetColumnNull(objParametroRescisaoInfo.ColumnNames().AvisoPrevioSemMedias_pRes)
            Else
                AvisoPrevioSemMedias_pRes = objParametroRescisaoInfo.AvisoPrevioSemMedias_pRes
            End If
            If objParametroRescisaoInfo.IsColumnNull(objParametroRescisaoInfo.ColumnNames().MultaIdeniza_pRes) Then
                Me.SetColumnNull(objParametroRescisaoInfo.ColumnNames().MultaIdeniza_pRes)
            Else
                MultaIdeniza_pRes = objParametroRescisaoInfo.MultaIdeniza_pRes
            End If
            If objParametroRescisaoInfo.IsColumnNull(objParametroRescisaoInfo.ColumnNames().DataDispensaAviso_pRes) Then
                Me.SetColumnNull(objParametroRescisaoInfo.ColumnNames().DataDispensaAviso_pRes)
            Else
                ' A null date in the info object stays null in the row instead of receiving a
                ' DateTime value.
                DataDispensaAviso_pRes = objParametroRescisaoInfo.DataDispensaAviso_pRes
            End If
            If objParametroRescisaoInfo.IsColumnNull(objParametroRescisaoInfo.ColumnNames().MediasDsrSeparada_pRes) Then
                Me.SetColumnNull(objParametroRescisaoInfo.ColumnNames().MediasDsrSeparada_pRes)
            Else
                MediasDsrSeparada_pRes = objParametroRescisaoInfo.MediasDsrSeparada_pRes
            End If
            If objParametroRescisaoInfo.IsColumnNull(objParametroRescisaoInfo.ColumnNames().AvisoPrevioDescIndeniza_pRes) Then
                Me.SetColumnNull(objParametroRescisaoInfo.ColumnNames().AvisoPrevioDescIndeniza_pRes)
            Else
                AvisoPrevioDescIndeniza_pRes = objParametroRescisaoInfo.AvisoPrevioDescIndeniza_pRes
            End If
            ' SabadoDiaUtil_pRes has no null branch, so the row always receives the info object's
            ' value for this column.
            SabadoDiaUtil_pRes = objParametroRescisaoInfo.SabadoDiaUtil_pRes
            If objParametroRescisaoInfo.IsColumnNull(objParametroRescisaoInfo.ColumnNames().ParamDataAvisoSind_pRes) Then
                Me.SetColumnNull(objParametroRescisaoInfo.ColumnNames().ParamDataAvisoSind_pRes)
            Else
                ' The Integer column that is not part of the key still takes the null check,
                ' unlike NumCapRH_pRes.
                ParamDataAvisoSind_pRes = objParametroRescisaoInfo.ParamDataAvisoSind_pRes
            End If
            If objParametroRescisaoInfo.IsColumnNull(objParametroRescisaoInfo.ColumnNames().ValorMediasAvisoPrevio_pRes) Then
                Me.SetColumnNull(objParametroRescisaoInfo.ColumnNames().ValorMediasAvisoPrevio_pRes)
            Else
                ValorMediasAvisoPrevio_pRes = objParametroRescisaoInfo.ValorMediasAvisoPrevio_pRes
            End If
            If objParametroRescisaoInfo.IsColumnNull(objParametroRescisaoInfo.ColumnNames().QtdeMesesAvisoPrevio_pRes) Then
                Me.SetColumnNull(objParametroRescisaoInfo.ColumnNames().QtdeMesesAvisoPrevio_pRes)
            Else
                QtdeMesesAvisoPrevio_pRes = objParametroRescisaoInfo.QtdeMesesAvisoPrevio_pRes
            End If
            If objParametroRescisaoInfo.IsColumnNull(objParametroRescisaoInfo.ColumnNames().MediasAvisoPrevioSeparado_pRes) Then
                Me.SetColumnNull(objParametroRescisaoInfo.ColumnNames().MediasAvisoPrevioSeparado_pRes)
            Else
                MediasAvisoPrevioSeparado_pRes = objParametroRescisaoInfo.MediasAvisoPrevioSeparado_pRes
            End If
            If objParametroRescisaoInfo.IsColumnNull(objParametroRescisaoInfo.ColumnNames().MotDesligamento_pRes) Then
                Me.SetColumnNull(objParametroRescisaoInfo.ColumnNames().MotDesligamento_pRes)
            Else
                ' The text is copied as it is. No length check happens here, and the parameter for
                ' this column is declared with size 2.
                MotDesligamento_pRes = objParametroRescisaoInfo.MotDesligamento_pRes
            End If

        Catch ex As Exception
            'Repassa a exceção para camada de apresentação
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so a failing check stops the insert before anything
    ''' reaches the base class.
    ''' </summary>
    Public Sub Insert(objParametroRescisaoInfo As ParametroRescisaoInfo)
        Try
            ' A failed check raises before the base Insert is reached, and the bare Throw below
            ' passes it on unchanged.
            ValidaDados(objParametroRescisaoInfo)
            ' The info object itself goes to the base Insert. This method copies no values into
            ' the entity's row.
            MyBase.Insert(objParametroRescisaoInfo)
        Catch ex As Exception
            'Repassa a exceção para camada de apresentação
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validate first, then call the base Alter.
    ''' </summary>
    Public Sub Alter(objParametroRescisaoInfo As ParametroRescisaoInfo)
        Try
            ' Validation first, as in Insert, so a failing check stops the base Alter from
            ' running.
            ValidaDados(objParametroRescisaoInfo)
            ' The same info object that passed validation is handed to the base Alter unchanged.
            MyBase.Alter(objParametroRescisaoInfo)
        Catch ex As Exception
            'Repassa a exceção para camada de apresentação
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Key-based delete. It builds an info object and forwards to the overload that takes one.
    ''' </summary>
    Public Sub Delete(NumCapRH_pRes As Integer, Num_pRes As Byte)
        Try
            ValidaDELETE(NumCapRH_pRes, Num_pRes)

            ' Only the two key fields are set, because the other overload reads nothing else.
            Dim objParametroRescisaoInfo As ParametroRescisaoInfo = New ParametroRescisaoInfo()
            ' Only the two key fields are set, Num_pRes first, the same order used in
            ' LoadByPrimaryKey.
            objParametroRescisaoInfo.Num_pRes = Num_pRes
            objParametroRescisaoInfo.NumCapRH_pRes = NumCapRH_pRes


            ' Calls the info overload, so both the base delete and the in-memory cleanup run from
            ' there.
            Delete(objParametroRescisaoInfo)
        Catch ex As Exception
            'Repassa a exceção para camada de apresentação
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same key from the rows held in memory so
    ''' the view stops showing it. Only the key fields of the info object are read.
    ''' </summary>
    Public Sub Delete(objParametroRescisaoInfo As ParametroRescisaoInfo)
        Dim objParametroRescisao As ParametroRescisao = New ParametroRescisao()

        Try
            ValidaDELETE(objParametroRescisaoInfo.NumCapRH_pRes, objParametroRescisaoInfo.Num_pRes)

            ' The base delete runs first. The in-memory cleanup below runs only if it returns
            ' without an exception.
            MyBase.Delete(objParametroRescisaoInfo)

            ' With no rows left in memory, there is no row to remove and no position to keep.
            If Me.RowCount = 0 Then
                Return
            End If

            ' Se nao ha registros no default view nao é preciso garantir o posicionamento
            MyBase.ArmazenarPosicaoEFiltro()

            ' The criteria object carries only the key. The position and filter were stored just
            ' above, before FindByPrimaryKey moves the cursor to this row; RestaurarPosicaoFiltro
            ' puts them back once the row is gone.
            Dim objParametroRescisaoInfoCriteria As ParametroRescisaoInfo = New ParametroRescisaoInfo()
            objParametroRescisaoInfoCriteria.Num_pRes = objParametroRescisaoInfo.Num_pRes
            objParametroRescisaoInfoCriteria.NumCapRH_pRes = objParametroRescisaoInfo.NumCapRH_pRes
            ' The search uses the criteria object, not the caller's info object, so only the two
            ' key fields decide which row is found.
            Me.FindByPrimaryKey(objParametroRescisaoInfoCriteria)

            ' Se não é o ultimo registro dentro do criterio
            If Not Me.DefaultView.Eof Then
                ' Both this call and AcceptChanges act only on the current row, the one
                ' FindByPrimaryKey positioned on. Other rows in the set are left as they are.
                Me.DefaultView.Delete(AffectEnum.adAffectCurrent) 'GT007973
                ' Accepting the change for the current row only keeps the removal from leaving a
                ' pending change on it, while other rows keep their state.
                Me.AcceptChanges(AffectEnum.adAffectCurrent) 'GT007973
            End If
            ' Restaura posicão e filtro, removendo o registro da informação do posicionamento
            MyBase.RestaurarPosicaoFiltro()

        Catch ex As Exception
            'Repassa a exceção para camada de apresentação
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. With no current row, Eof or Bof holds, and
    ''' an info object with no values set is returned. The check passes only when both flags are
    ''' clear.
    ''' </summary>
    Public Function GetInfoData() As ParametroRescisaoInfo

        ' Created before the position check, so the caller always gets an object and never
        ' Nothing, even with no current row.
        Dim objParametroRescisaoInfo As ParametroRescisaoInfo = New ParametroRescisaoInfo()

        If Not Me.DefaultView.Eof AndAlso Not Me.DefaultView.Bof Then

            ' Key fields are copied without a null check, as in AddNew.
            objParametroRescisaoInfo.NumCapRH_pRes = NumCapRH_pRes
            objParametroRescisaoInfo.Num_pRes = Num_pRes
            ' When the column is null, the info field is left unset. Each column below follows the
            ' same pattern.
            If Not IsColumnNull(ColumnNames.RemuneracaoComMedia_pRes) Then
                objParametroRescisaoInfo.RemuneracaoComMedia_pRes = RemuneracaoComMedia_pRes
            End If

            If Not IsColumnNull(ColumnNames.AvisoPrevioTempoServ_pRes) Then
                objParametroRescisaoInfo.AvisoPrevioTempoServ_pRes = AvisoPrevioTempoServ_pRes
            End If

            If Not IsColumnNull(ColumnNames.MediasSeparadas_pRes) Then
                objParametroRescisaoInfo.MediasSeparadas_pRes = MediasSeparadas_pRes
            End If

            If Not IsColumnNull(ColumnNames.DescontaFaltasFerias_pRes) Then
                objParametroRescisaoInfo.DescontaFaltasFerias_pRes = DescontaFaltasFerias_pRes
            End If

            If Not IsColumnNull(ColumnNames.DescontaFaltasDecTerc_pRes) Then
                objParametroRescisaoInfo.DescontaFaltasDecTerc_pRes = DescontaFaltasDecTerc_pRes
            End If

            If Not IsColumnNull(ColumnNames.CulpaReciproca_pRes) Then
                objParametroRescisaoInfo.CulpaReciproca_pRes = CulpaReciproca_pRes
            End If

            If Not IsColumnNull(ColumnNames.PorcCulpaReciproca_pRes) Then
                objParametroRescisaoInfo.PorcCulpaReciproca_pRes = PorcCulpaReciproca_pRes
            End If

            If Not IsColumnNull(ColumnNames.SemValor_pRes) Then
                objParametroRescisaoInfo.SemValor_pRes = SemValor_pRes
            End If

            If Not IsColumnNull(ColumnNames.AvisoPrevioSemMedias_pRes) Then
                objParametroRescisaoInfo.AvisoPrevioSemMedias_pRes = AvisoPrevioSemMedias_pRes
            End If

            If Not IsColumnNull(ColumnNames.MultaIdeniza_pRes) Then
                objParametroRescisaoInfo.MultaIdeniza_pRes = MultaIdeniza_pRes
            End If

            If Not IsColumnNull(ColumnNames.DataDispensaAviso_pRes) Then
                ' A null date leaves the info field unset, so no default DateTime is copied
                ' across.
                objParametroRescisaoInfo.DataDispensaAviso_pRes = DataDispensaAviso_pRes
            End If

            If Not IsColumnNull(ColumnNames.MediasDsrSeparada_pRes) Then
                objParametroRescisaoInfo.MediasDsrSeparada_pRes = MediasDsrSeparada_pRes
            End If

            If Not IsColumnNull(ColumnNames.AvisoPrevioDescIndeniza_pRes) Then
                objParametroRescisaoInfo.AvisoPrevioDescIndeniza_pRes = AvisoPrevioDescIndeniza_pRes
            End If

            ' This column is read without a null check, unlike the columns around it.
            objParametroRescisaoInfo.SabadoDiaUtil_pRes = SabadoDiaUtil_pRes
            If Not IsColumnNull(ColumnNames.ParamDataAvisoSind_pRes) Then
                objParametroRescisaoInfo.ParamDataAvisoSind_pRes = ParamDataAvisoSind_pRes
            End If

            If Not IsColumnNull(ColumnNames.ValorMediasAvisoPrevio_pRes) Then
                objParametroRescisaoInfo.ValorMediasAvisoPrevio_pRes = ValorMediasAvisoPrevio_pRes
            End If

            If Not IsColumnNull(ColumnNames.QtdeMesesAvisoPrevio_pRes) Then
                objParametroRescisaoInfo.QtdeMesesAvisoPrevio_pRes = QtdeMesesAvisoPrevio_pRes
            End If

            If Not IsColumnNull(ColumnNames.MediasAvisoPrevioSeparado_pRes) Then
                objParametroRescisaoInfo.MediasAvisoPrevioSeparado_pRes = MediasAvisoPrevioSeparado_pRes
            End If

            If Not IsColumnNull(ColumnNames.MotDesligamento_pRes) Then
                ' The text column is copied only when it is not null, matching the null branch
                ' AddNew uses for it.
                objParametroRescisaoInfo.MotDesligamento_pRes = MotDesligamento_pRes
            End If

        End If

        ' Either a filled copy of the current row or the empty object created at the start.
        Return objParametroRescisaoInfo

    End Function

    ''' <summary>
    ''' Parameter factories. Each read creates a new Parameter, so the same property can be appended
    ''' to several commands without sharing an object. Names must be "@" followed by the exact
    ''' column name, because the insert text strips "@" to get the column.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        ''' <summary>
        ''' An Int parameter with size 0 for the first key column. Every fixed-size SqlDbType here
        ''' passes 0.
        ''' </summary>
        Public Shared ReadOnly Property NumCapRH_pRes As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_pRes", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_pRes As Parameter
            Get
                ' TinyInt for the second key column, matching the Byte type of Num_pRes.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_pRes", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property RemuneracaoComMedia_pRes As Parameter
            Get
                ' Bit with size 0. All 12 Boolean columns use this same form.
                Return UAUADODBUtil.CriaADODBAParameter("@RemuneracaoComMedia_pRes", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AvisoPrevioTempoServ_pRes As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AvisoPrevioTempoServ_pRes", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MediasSeparadas_pRes As Parameter
            Get
                ' TinyInt, not Bit, matching the Byte property MediasSeparadas_pRes.
                Return UAUADODBUtil.CriaADODBAParameter("@MediasSeparadas_pRes", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DescontaFaltasFerias_pRes As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DescontaFaltasFerias_pRes", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DescontaFaltasDecTerc_pRes As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DescontaFaltasDecTerc_pRes", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CulpaReciproca_pRes As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CulpaReciproca_pRes", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcCulpaReciproca_pRes As Parameter
            Get
                ' Built from an ADO DataTypeEnum rather than SqlDbType, like the other two Double
                ' columns.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcCulpaReciproca_pRes", DataTypeEnum.adDouble, 8, 6)
            End Get
        End Property

        Public Shared ReadOnly Property SemValor_pRes As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SemValor_pRes", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AvisoPrevioSemMedias_pRes As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AvisoPrevioSemMedias_pRes", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MultaIdeniza_pRes As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MultaIdeniza_pRes", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataDispensaAviso_pRes As Parameter
            Get
                ' The only DateTime parameter, with size 0 like the other fixed-size types.
                Return UAUADODBUtil.CriaADODBAParameter("@DataDispensaAviso_pRes", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MediasDsrSeparada_pRes As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MediasDsrSeparada_pRes", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AvisoPrevioDescIndeniza_pRes As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AvisoPrevioDescIndeniza_pRes", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property SabadoDiaUtil_pRes As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SabadoDiaUtil_pRes", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ParamDataAvisoSind_pRes As Parameter
            Get
                ' Int like NumCapRH_pRes. It is not appended to the delete command, since it is
                ' not a key column.
                Return UAUADODBUtil.CriaADODBAParameter("@ParamDataAvisoSind_pRes", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorMediasAvisoPrevio_pRes As Parameter
            Get
                ' adDouble with 18 and 6, where PorcCulpaReciproca_pRes passes 8 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorMediasAvisoPrevio_pRes", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeMesesAvisoPrevio_pRes As Parameter
            Get
                ' The same adDouble arguments as ValorMediasAvisoPrevio_pRes.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeMesesAvisoPrevio_pRes", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property MediasAvisoPrevioSeparado_pRes As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MediasAvisoPrevioSeparado_pRes", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MotDesligamento_pRes As Parameter
            Get
                ' Size 2 limits the value sent for this column to two characters.
                Return UAUADODBUtil.CriaADODBAParameter("@MotDesligamento_pRes", SqlDbType.VarChar, 2)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM-visible copy of ColumnNames. ColumnNames is hidden from COM and its members are
    ''' constants, so this class exposes the same names as read-only properties.
    ''' </summary>
    <ComClass()>
    Public Class ParametroRescisaoColumnNames

        ''' <summary>
        ''' Each getter returns the matching ColumnNames constant, so the two classes cannot
        ''' disagree on a name.
        ''' </summary>
        Public ReadOnly Property NumCapRH_pRes As String
            Get
                Return ColumnNames.NumCapRH_pRes
            End Get
        End Property

        Public ReadOnly Property Num_pRes As String
            Get
                Return ColumnNames.Num_pRes
            End Get
        End Property

        Public ReadOnly Property RemuneracaoComMedia_pRes As String
            Get
                Return ColumnNames.RemuneracaoComMedia_pRes
            End Get
        End Property

        Public ReadOnly Property AvisoPrevioTempoServ_pRes As String
            Get
                Return ColumnNames.AvisoPrevioTempoServ_pRes
            End Get
        End Property

        Public ReadOnly Property MediasSeparadas_pRes As String
            Get
                Return ColumnNames.MediasSeparadas_pRes
            End Get
        End Property

        Public ReadOnly Property DescontaFaltasFerias_pRes As String
            Get
                Return ColumnNames.DescontaFaltasFerias_pRes
            End Get
        End Property

        Public ReadOnly Property DescontaFaltasDecTerc_pRes As String
            Get
                Return ColumnNames.DescontaFaltasDecTerc_pRes
            End Get
        End Property

        Public ReadOnly Property CulpaReciproca_pRes As String
            Get
                Return ColumnNames.CulpaReciproca_pRes
            End Get
        End Property

        Public ReadOnly Property PorcCulpaReciproca_pRes As String
            Get
                Return ColumnNames.PorcCulpaReciproca_pRes
            End Get
        End Property

        Public ReadOnly Property SemValor_pRes As String
            Get
                Return ColumnNames.SemValor_pRes
            End Get
        End Property

        Public ReadOnly Property AvisoPrevioSemMedias_pRes As String
            Get
                Return ColumnNames.AvisoPrevioSemMedias_pRes
            End Get
        End Property

        Public ReadOnly Property MultaIdeniza_pRes As String
            Get
                Return ColumnNames.MultaIdeniza_pRes
            End Get
        End Property

        Public ReadOnly Property DataDispensaAviso_pRes As String
            Get
                Return ColumnNames.DataDispensaAviso_pRes
            End Get
        End Property

        Public ReadOnly Property MediasDsrSeparada_pRes As String
            Get
                Return ColumnNames.MediasDsrSeparada_pRes
            End Get
        End Property

        Public ReadOnly Property AvisoPrevioDescIndeniza_pRes As String
            Get
                Return ColumnNames.AvisoPrevioDescIndeniza_pRes
            End Get
        End Property

        Public ReadOnly Property SabadoDiaUtil_pRes As String
            Get
                Return ColumnNames.SabadoDiaUtil_pRes
            End Get
        End Property

        Public ReadOnly Property ParamDataAvisoSind_pRes As String
            Get
                Return ColumnNames.ParamDataAvisoSind_pRes
            End Get
        End Property

        Public ReadOnly Property ValorMediasAvisoPrevio_pRes As String
            Get
                Return ColumnNames.ValorMediasAvisoPrevio_pRes
            End Get
        End Property

        Public ReadOnly Property QtdeMesesAvisoPrevio_pRes As String
            Get
                Return ColumnNames.QtdeMesesAvisoPrevio_pRes
            End Get
        End Property

        Public ReadOnly Property MediasAvisoPrevioSeparado_pRes As String
            Get
                Return ColumnNames.MediasAvisoPrevioSeparado_pRes
            End Get
        End Property

        Public ReadOnly Property MotDesligamento_pRes As String
            Get
                Return ColumnNames.MotDesligamento_pRes
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Table column names. They are spliced into SQL inside brackets and used as keys for join
    ''' conditions and null checks, so each must match the table exactly.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        ''' <summary>
        ''' Key columns first, the same order as CreateParameters and GetPrimaryKeyFields.
        ''' </summary>
        Public Const NumCapRH_pRes As String = "NumCapRH_pRes"
        Public Const Num_pRes As String = "Num_pRes"
        Public Const RemuneracaoComMedia_pRes As String = "RemuneracaoComMedia_pRes"
        Public Const AvisoPrevioTempoServ_pRes As String = "AvisoPrevioTempoServ_pRes"
        Public Const MediasSeparadas_pRes As String = "MediasSeparadas_pRes"
        Public Const DescontaFaltasFerias_pRes As String = "DescontaFaltasFerias_pRes"
        Public Const DescontaFaltasDecTerc_pRes As String = "DescontaFaltasDecTerc_pRes"
        Public Const CulpaReciproca_pRes As String = "CulpaReciproca_pRes"
        Public Const PorcCulpaReciproca_pRes As String = "PorcCulpaReciproca_pRes"
        Public Const SemValor_pRes As String = "SemValor_pRes"
        Public Const AvisoPrevioSemMedias_pRes As String = "AvisoPrevioSemMedias_pRes"
        Public Const MultaIdeniza_pRes As String = "MultaIdeniza_pRes"
        Public Const DataDispensaAviso_pRes As String = "DataDispensaAviso_pRes"
        Public Const MediasDsrSeparada_pRes As String = "MediasDsrSeparada_pRes"
        Public Const AvisoPrevioDescIndeniza_pRes As String = "AvisoPrevioDescIndeniza_pRes"
        Public Const SabadoDiaUtil_pRes As String = "SabadoDiaUtil_pRes"
        Public Const ParamDataAvisoSind_pRes As String = "ParamDataAvisoSind_pRes"
        Public Const ValorMediasAvisoPrevio_pRes As String = "ValorMediasAvisoPrevio_pRes"
        Public Const QtdeMesesAvisoPrevio_pRes As String = "QtdeMesesAvisoPrevio_pRes"
        Public Const MediasAvisoPrevioSeparado_pRes As String = "MediasAvisoPrevioSeparado_pRes"
        ''' <summary>
        ''' The last of 21 constants. The count matches CreateParameters, MyFields and each clause
        ''' class.
        ''' </summary>
        Public Const MotDesligamento_pRes As String = "MotDesligamento_pRes"

    End Class

    ''' <summary>
    ''' One Field slot per column, passed to GetField by every typed accessor.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Each auto-property starts as Nothing and is passed to GetField by the typed property of
        ''' the same column.
        ''' </summary>
        Public Property NumCapRH_pRes As Field
        Public Property Num_pRes As Field
        Public Property RemuneracaoComMedia_pRes As Field
        Public Property AvisoPrevioTempoServ_pRes As Field
        Public Property MediasSeparadas_pRes As Field
        Public Property DescontaFaltasFerias_pRes As Field
        Public Property DescontaFaltasDecTerc_pRes As Field
        Public Property CulpaReciproca_pRes As Field
        Public Property PorcCulpaReciproca_pRes As Field
        Public Property SemValor_pRes As Field
        Public Property AvisoPrevioSemMedias_pRes As Field
        Public Property MultaIdeniza_pRes As Field
        Public Property DataDispensaAviso_pRes As Field
        Public Property MediasDsrSeparada_pRes As Field
        Public Property AvisoPrevioDescIndeniza_pRes As Field
        Public Property SabadoDiaUtil_pRes As Field
        Public Property ParamDataAvisoSind_pRes As Field
        Public Property ValorMediasAvisoPrevio_pRes As Field
        Public Property QtdeMesesAvisoPrevio_pRes As Field
        Public Property MediasAvisoPrevioSeparado_pRes As Field
        Public Property MotDesligamento_pRes As Field
    End Class
End Class
