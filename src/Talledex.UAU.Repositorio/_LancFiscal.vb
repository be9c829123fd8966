' Maps rows of the LancFiscal table onto an entity whose base class holds the loaded rows, a
' current-row cursor and one query object. LoadByPrimaryKey fills the rows with a parameterized
' SELECT and LoadAll with a plain one; the typed and string properties then read and write the
' current row through per-column field slots. Info objects carry data in and out: AddNew, Insert
' and Alter first run the DataCad_lf validation, then copy or delegate, and GetInfoData copies the
' current row back into a new info. Delete removes the row in the database first and only then
' from the loaded rows, saving and restoring the cursor position and filter around that step. The
' where, aggregate and join builders all register their conditions on the query the entity owns.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL

''' <summary>
''' Abstract base for the LancFiscal posting entity. Each column of the table is reached in
''' three ways: typed properties for the current row, string properties that map NULL to an
''' empty string, and builders for where, aggregate and join clauses. The insert, update and
''' delete commands are built from the same column list. A new column therefore has to be added
''' in every one of these places, or they fall out of step: Parameters, ColumnNames, MyFields,
''' LancFiscalColumnNames, both property regions, CreateParameters, and the copy code in AddNew
''' and GetInfoData.
''' </summary>
Public MustInherit Class _LancFiscal
    Inherits SqlClientEntity

    ''' <summary>
    ''' One field holder per entity instance. Each slot holds the ADO Field of one column and is
    ''' handed to GetField, together with the column name, by the typed properties.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' The three clause objects start as Nothing and are built on first use by Where, Aggregate
    ''' and Joins. An entity that never filters, aggregates or joins never allocates them.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' No explicit MyBase.New call appears, so the language runs the parameterless base constructor
    ''' before this body; QuerySource is therefore assigned on a fully constructed base object.
    ''' </summary>
    Public Sub New()
        ' QuerySource names the table in every statement this class builds, so it has to be
        ' set before any load or command method runs.
        Me.QuerySource = "LancFiscal"
    End Sub

    ''' <summary>
    ''' Adds an empty row through the base class. The AddNew(info) overload below validates
    ''' first and fills every column.
    ''' </summary>
    Public Overrides Sub AddNew()
        ' This override sets no columns; the new row is filled afterwards, one column at a time,
        ' through the typed or s_ setters.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with no filter. The parameter list is Nothing because the statement has
    ''' no placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        ' adCmdText makes ADO run the string as SQL text. The table name is appended here without
        ' the square brackets that LoadByPrimaryKey and the three command builders put around it.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The two arguments form the composite key. A row is found only by both values together.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_lf As Short, ByVal Num_lf As Long) As Boolean
        ' ListDictionary enumerates entries in the order they were added, so the two Add calls
        ' below fix the order that any code walking this list sees.
        Dim parametros As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""

        ' Num_lf is added before Empresa_lf, the same order GetDeleteCommand uses. Keep the
        ' two in step if the key changes.
        parametros.Add(Parameters.Num_lf, Num_lf)
        ' Each key is a Parameter object fresh from its factory, and each value is the typed
        ' argument: Long for the BigInt declaration, Short for the SmallInt one.
        parametros.Add(Parameters.Empresa_lf, Empresa_lf)

        ' The declaration prefix is built from the list as it stands at this call. A parameter
        ' added afterwards is left out of the prefix.
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' strWhere is still empty here, so this text ends in "WHERE ". The key predicate is
        ' assigned on the next line and joined on in the LoadFromSql call. If the
        ' concatenation ran after the assignment, the predicate would appear twice.
        strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        strWhere = MyBase.GetWherePrimaryKey()

        ' Example: LoadByPrimaryKey(1, 500) binds Num_lf 500 and Empresa_lf 1 and runs the
        ' declaration prefix, then SELECT * FROM [LancFiscal] WHERE, then the key predicate from
        ' the base. The Boolean returned is whatever LoadFromSql reports.
        Return MyBase.LoadFromSql(strSql & strWhere, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Returns the COM-visible column name object. A Static local inside an instance method is
    ''' kept per instance. Each entity therefore builds this object on its first call and
    ''' returns the same object afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As LancFiscalColumnNames
        Static objColumnNames As LancFiscalColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New LancFiscalColumnNames()
        End If
        Return objColumnNames
    End Function

#Region "Where Clause"

    ''' <summary>
    ''' Where Clause for the table
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Builds where conditions on the owning entity's query. Each typed property adds its
        ''' condition once and caches it. The TearOff properties add a fresh condition on every
        ''' read, which is how one column can be filtered twice, for example a lower and an
        ''' upper bound on Data_lf.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Typed as BusinessEntity; the tear-offs reach Query and QuerySource only through this
            ' field, so each clause writes to the query of the entity it was built for.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause and kept. It holds only a back reference to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off receives this clause, not the entity, and finds the query
                    ' through _clause._entity on every read.
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Marked ComVisible(False), as every builder class in this file is, so COM type export
        ''' leaves it out; COM clients read column names through LancFiscalColumnNames instead.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                ' Every property below dereferences _clause._entity, so a tear-off built over
                ' Nothing throws NullReferenceException on its first read.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every read builds a new equality condition on Num_lf and registers it on the
            ''' query at once, so merely reading the property changes the query. The same holds
            ''' for every column below.
            ''' </summary>
            Public ReadOnly Property Num_lf() As WhereParameter
                Get
                    ' The column constant decides what is compared, and the fresh BigInt Parameter
                    ' decides how the value is typed when bound; Equal is the operand fixed at
                    ' construction.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_lf, Parameters.Num_lf, WhereParameter.Operand.Equal)
                    ' Registered under QuerySource, which ties the condition to this entity's
                    ' table name inside the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Empresa_lf is the other key column; one condition here and one on Num_lf cover the
            ''' same pair that LoadByPrimaryKey binds.
            ''' </summary>
            Public ReadOnly Property Empresa_lf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_lf, Parameters.Empresa_lf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Bound as DateTime, so Equal compares the whole date and time; a stored value with a
            ''' time part does not equal the same day at midnight.
            ''' </summary>
            Public ReadOnly Property Data_lf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_lf, Parameters.Data_lf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Bound with the adDouble declaration that the INSERT also uses for this column.
            ''' </summary>
            Public ReadOnly Property Valor_lf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_lf, Parameters.Valor_lf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Bound as VarChar with the 8-character size the INSERT declares for Usr_lf.
            ''' </summary>
            Public ReadOnly Property Usr_lf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Usr_lf, Parameters.Usr_lf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Bound as VarChar(25), the size shared with ContaCPartida_lf.
            ''' </summary>
            Public ReadOnly Property Conta_lf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_lf, Parameters.Conta_lf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Bound as VarChar(1), the shortest text declaration in this table.
            ''' </summary>
            Public ReadOnly Property Acao_lf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Acao_lf, Parameters.Acao_lf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Bound as VarChar(500), the largest text size here, shared with Historico_lf.
            ''' </summary>
            Public ReadOnly Property Obs_lf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_lf, Parameters.Obs_lf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Bound as VarChar(50), the size shared with NumCheque_lf.
            ''' </summary>
            Public ReadOnly Property Doc_lf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Doc_lf, Parameters.Doc_lf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Bound as TinyInt, so the compared value has the Byte range of the Tipo_lf property.
            ''' </summary>
            Public ReadOnly Property Tipo_lf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_lf, Parameters.Tipo_lf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Bound as VarChar(5), the size shared with CategMovFin_Lf.
            ''' </summary>
            Public ReadOnly Property Obra_lf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_lf, Parameters.Obra_lf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Bound as DateTime like Data_lf, so equality again compares the full date and time.
            ''' </summary>
            Public ReadOnly Property MesFisc_lf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MesFisc_lf, Parameters.MesFisc_lf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Bound as VarChar(50), like Doc_lf.
            ''' </summary>
            Public ReadOnly Property NumCheque_lf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCheque_lf, Parameters.NumCheque_lf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Bound as VarChar with a declared size of 2 characters.
            ''' </summary>
            Public ReadOnly Property TipoProc_lf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoProc_lf, Parameters.TipoProc_lf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Property, column constant and parameter name all carry the capital L, so the
            ''' condition uses the same column text as the rest of the class.
            ''' </summary>
            Public ReadOnly Property CategMovFin_Lf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CategMovFin_Lf, Parameters.CategMovFin_Lf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumSeq_lf is a Double column; its parameter differs from Valor_lf's only in the last
            ''' factory argument, 0 instead of 6.
            ''' </summary>
            Public ReadOnly Property NumSeq_lf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSeq_lf, Parameters.NumSeq_lf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Bound as VarChar(150), the largest text size after the two 500-character columns.
            ''' </summary>
            Public ReadOnly Property IDLanc_lf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IDLanc_lf, Parameters.IDLanc_lf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Bound as VarChar(25), like Conta_lf.
            ''' </summary>
            Public ReadOnly Property ContaCPartida_lf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaCPartida_lf, Parameters.ContaCPartida_lf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Bound as SmallInt, matching the Short property Ano_lf.
            ''' </summary>
            Public ReadOnly Property Ano_lf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Ano_lf, Parameters.Ano_lf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Bound as VarChar(500), like Obs_lf.
            ''' </summary>
            Public ReadOnly Property Historico_lf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Historico_lf, Parameters.Historico_lf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Bound as SmallInt, matching the Short property NumMsc_lf.
            ''' </summary>
            Public ReadOnly Property NumMsc_lf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMsc_lf, Parameters.NumMsc_lf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' SmallInt like Empresa_lf, but EmpresaInvestida_lf is not one of the two key fields,
            ''' so an equality here is not limited by the key.
            ''' </summary>
            Public ReadOnly Property EmpresaInvestida_lf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaInvestida_lf, Parameters.EmpresaInvestida_lf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataCad_lf is the column ValidaDadosNotNull checks on writes; a condition built here
            ''' compares any value, including the midnight constant that validation rejects.
            ''' </summary>
            Public ReadOnly Property DataCad_lf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_lf, Parameters.DataCad_lf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first read creates the condition through TearOff and stores it. Later reads
        ''' return that same object and do not register it again. Only WhereClauseReset clears
        ''' the stored copy.
        ''' </summary>
        Public ReadOnly Property Num_lf() As WhereParameter
            Get
                If _Num_lf_W Is Nothing Then
                    _Num_lf_W = TearOff.Num_lf
                End If
                Return _Num_lf_W
            End Get
        End Property

        Public ReadOnly Property Empresa_lf() As WhereParameter
            Get
                ' Reading both Where.Num_lf and Where.Empresa_lf registers exactly one equality
                ' per key column, however many times either property is read.
                If _Empresa_lf_W Is Nothing Then
                    _Empresa_lf_W = TearOff.Empresa_lf
                End If
                Return _Empresa_lf_W
            End Get
        End Property

        Public ReadOnly Property Data_lf() As WhereParameter
            Get
                If _Data_lf_W Is Nothing Then
                    _Data_lf_W = TearOff.Data_lf
                End If
                Return _Data_lf_W
            End Get
        End Property

        Public ReadOnly Property Valor_lf() As WhereParameter
            Get
                If _Valor_lf_W Is Nothing Then
                    _Valor_lf_W = TearOff.Valor_lf
                End If
                Return _Valor_lf_W
            End Get
        End Property

        Public ReadOnly Property Usr_lf() As WhereParameter
            Get
                If _Usr_lf_W Is Nothing Then
                    _Usr_lf_W = TearOff.Usr_lf
                End If
                Return _Usr_lf_W
            End Get
        End Property

        Public ReadOnly Property Conta_lf() As WhereParameter
            Get
                If _Conta_lf_W Is Nothing Then
                    _Conta_lf_W = TearOff.Conta_lf
                End If
                Return _Conta_lf_W
            End Get
        End Property

        Public ReadOnly Property Acao_lf() As WhereParameter
            Get
                If _Acao_lf_W Is Nothing Then
                    _Acao_lf_W = TearOff.Acao_lf
                End If
                Return _Acao_lf_W
            End Get
        End Property

        Public ReadOnly Property Obs_lf() As WhereParameter
            Get
                If _Obs_lf_W Is Nothing Then
                    _Obs_lf_W = TearOff.Obs_lf
                End If
                Return _Obs_lf_W
            End Get
        End Property

        Public ReadOnly Property Doc_lf() As WhereParameter
            Get
                If _Doc_lf_W Is Nothing Then
                    _Doc_lf_W = TearOff.Doc_lf
                End If
                Return _Doc_lf_W
            End Get
        End Property

        Public ReadOnly Property Tipo_lf() As WhereParameter
            Get
                If _Tipo_lf_W Is Nothing Then
                    _Tipo_lf_W = TearOff.Tipo_lf
                End If
                Return _Tipo_lf_W
            End Get
        End Property

        Public ReadOnly Property Obra_lf() As WhereParameter
            Get
                If _Obra_lf_W Is Nothing Then
                    _Obra_lf_W = TearOff.Obra_lf
                End If
                Return _Obra_lf_W
            End Get
        End Property

        Public ReadOnly Property MesFisc_lf() As WhereParameter
            Get
                If _MesFisc_lf_W Is Nothing Then
                    _MesFisc_lf_W = TearOff.MesFisc_lf
                End If
                Return _MesFisc_lf_W
            End Get
        End Property

        Public ReadOnly Property NumCheque_lf() As WhereParameter
            Get
                If _NumCheque_lf_W Is Nothing Then
                    _NumCheque_lf_W = TearOff.NumCheque_lf
                End If
                Return _NumCheque_lf_W
            End Get
        End Property

        Public ReadOnly Property TipoProc_lf() As WhereParameter
            Get
                If _TipoProc_lf_W Is Nothing Then
                    _TipoProc_lf_W = TearOff.TipoProc_lf
                End If
                Return _TipoProc_lf_W
            End Get
        End Property

        Public ReadOnly Property CategMovFin_Lf() As WhereParameter
            Get
                If _CategMovFin_Lf_W Is Nothing Then
                    _CategMovFin_Lf_W = TearOff.CategMovFin_Lf
                End If
                Return _CategMovFin_Lf_W
            End Get
        End Property

        Public ReadOnly Property NumSeq_lf() As WhereParameter
            Get
                If _NumSeq_lf_W Is Nothing Then
                    _NumSeq_lf_W = TearOff.NumSeq_lf
                End If
                Return _NumSeq_lf_W
            End Get
        End Property

        Public ReadOnly Property IDLanc_lf() As WhereParameter
            Get
                If _IDLanc_lf_W Is Nothing Then
                    _IDLanc_lf_W = TearOff.IDLanc_lf
                End If
                Return _IDLanc_lf_W
            End Get
        End Property

        Public ReadOnly Property ContaCPartida_lf() As WhereParameter
            Get
                If _ContaCPartida_lf_W Is Nothing Then
                    _ContaCPartida_lf_W = TearOff.ContaCPartida_lf
                End If
                Return _ContaCPartida_lf_W
            End Get
        End Property

        Public ReadOnly Property Ano_lf() As WhereParameter
            Get
                If _Ano_lf_W Is Nothing Then
                    _Ano_lf_W = TearOff.Ano_lf
                End If
                Return _Ano_lf_W
            End Get
        End Property

        Public ReadOnly Property Historico_lf() As WhereParameter
            Get
                If _Historico_lf_W Is Nothing Then
                    _Historico_lf_W = TearOff.Historico_lf
                End If
                Return _Historico_lf_W
            End Get
        End Property

        Public ReadOnly Property NumMsc_lf() As WhereParameter
            Get
                If _NumMsc_lf_W Is Nothing Then
                    _NumMsc_lf_W = TearOff.NumMsc_lf
                End If
                Return _NumMsc_lf_W
            End Get
        End Property

        Public ReadOnly Property EmpresaInvestida_lf() As WhereParameter
            Get
                If _EmpresaInvestida_lf_W Is Nothing Then
                    _EmpresaInvestida_lf_W = TearOff.EmpresaInvestida_lf
                End If
                Return _EmpresaInvestida_lf_W
            End Get
        End Property

        Public ReadOnly Property DataCad_lf() As WhereParameter
            Get
                If _DataCad_lf_W Is Nothing Then
                    _DataCad_lf_W = TearOff.DataCad_lf
                End If
                Return _DataCad_lf_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. Each slot must also be set back to Nothing in
        ''' WhereClauseReset; otherwise its property would keep returning a condition the query
        ''' no longer holds.
        ''' </summary>
        Private _Num_lf_W As WhereParameter = Nothing
        Private _Empresa_lf_W As WhereParameter = Nothing
        Private _Data_lf_W As WhereParameter = Nothing
        Private _Valor_lf_W As WhereParameter = Nothing
        Private _Usr_lf_W As WhereParameter = Nothing
        Private _Conta_lf_W As WhereParameter = Nothing
        Private _Acao_lf_W As WhereParameter = Nothing
        Private _Obs_lf_W As WhereParameter = Nothing
        Private _Doc_lf_W As WhereParameter = Nothing
        Private _Tipo_lf_W As WhereParameter = Nothing
        Private _Obra_lf_W As WhereParameter = Nothing
        Private _MesFisc_lf_W As WhereParameter = Nothing
        Private _NumCheque_lf_W As WhereParameter = Nothing
        Private _TipoProc_lf_W As WhereParameter = Nothing
        Private _CategMovFin_Lf_W As WhereParameter = Nothing
        Private _NumSeq_lf_W As WhereParameter = Nothing
        Private _IDLanc_lf_W As WhereParameter = Nothing
        Private _ContaCPartida_lf_W As WhereParameter = Nothing
        Private _Ano_lf_W As WhereParameter = Nothing
        Private _Historico_lf_W As WhereParameter = Nothing
        Private _NumMsc_lf_W As WhereParameter = Nothing
        Private _EmpresaInvestida_lf_W As WhereParameter = Nothing
        Private _DataCad_lf_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached conditions, then flushes them from the query. Both steps are
        ''' needed. Flushing alone would leave the typed properties returning detached
        ''' conditions. Clearing alone would leave the old conditions active in the query.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Num_lf_W = Nothing
            _Empresa_lf_W = Nothing
            _Data_lf_W = Nothing
            _Valor_lf_W = Nothing
            _Usr_lf_W = Nothing
            _Conta_lf_W = Nothing
            _Acao_lf_W = Nothing
            _Obs_lf_W = Nothing
            _Doc_lf_W = Nothing
            _Tipo_lf_W = Nothing
            _Obra_lf_W = Nothing
            _MesFisc_lf_W = Nothing
            _NumCheque_lf_W = Nothing
            _TipoProc_lf_W = Nothing
            _CategMovFin_Lf_W = Nothing
            _NumSeq_lf_W = Nothing
            _IDLanc_lf_W = Nothing
            _ContaCPartida_lf_W = Nothing
            _Ano_lf_W = Nothing
            _Historico_lf_W = Nothing
            _NumMsc_lf_W = Nothing
            _EmpresaInvestida_lf_W = Nothing
            _DataCad_lf_W = Nothing
            ' The flush runs after all 23 slots are Nothing, so the next typed read creates and
            ' registers a fresh condition instead of returning an old one.
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' Set only by the constructor; nothing in this class reassigns it.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created on the first TearOff read and kept for the life of the clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Where Clause for the table.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' One WhereClause per entity, created on first access. Conditions added through
            ' separate reads of Where build up on the same query.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same caching scheme as WhereClause, applied to aggregates. Typed properties register
    ''' once. TearOff properties register a new aggregate on every read, so the same column can
    ''' be aggregated more than once.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Holds the entity whose Query collects every aggregate built through this clause.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    ' One tear-off per clause, created on first read like the where tear-off and
                    ' holding a back reference to this clause.
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                ' Each property below goes through _clause._entity.Query, so the clause must wrap
                ' a real entity.
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_lf() As AggregateParameter
                Get
                    ' Reading this property adds an aggregate on Num_lf to the query. The same
                    ' holds for every column below.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_lf, Parameters.Num_lf)
                    ' AddAggregateParameter receives only the parameter, with no table name,
                    ' unlike the where registration that also passes QuerySource.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_lf() As AggregateParameter
                Get
                    ' The constructor takes just the column name and a Parameter; unlike
                    ' WhereParameter, no operand is supplied here.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_lf, Parameters.Empresa_lf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_lf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_lf, Parameters.Data_lf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_lf() As AggregateParameter
                Get
                    ' Each read adds one more Valor_lf aggregate to the query; read
                    ' Aggregate.Valor_lf instead when the column should be registered once.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_lf, Parameters.Valor_lf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Usr_lf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usr_lf, Parameters.Usr_lf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_lf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_lf, Parameters.Conta_lf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Acao_lf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Acao_lf, Parameters.Acao_lf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_lf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_lf, Parameters.Obs_lf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Doc_lf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Doc_lf, Parameters.Doc_lf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_lf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_lf, Parameters.Tipo_lf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_lf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_lf, Parameters.Obra_lf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesFisc_lf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesFisc_lf, Parameters.MesFisc_lf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCheque_lf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCheque_lf, Parameters.NumCheque_lf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoProc_lf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoProc_lf, Parameters.TipoProc_lf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CategMovFin_Lf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CategMovFin_Lf, Parameters.CategMovFin_Lf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSeq_lf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSeq_lf, Parameters.NumSeq_lf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IDLanc_lf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IDLanc_lf, Parameters.IDLanc_lf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaCPartida_lf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaCPartida_lf, Parameters.ContaCPartida_lf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ano_lf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ano_lf, Parameters.Ano_lf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Historico_lf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Historico_lf, Parameters.Historico_lf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMsc_lf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMsc_lf, Parameters.NumMsc_lf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaInvestida_lf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaInvestida_lf, Parameters.EmpresaInvestida_lf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_lf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_lf, Parameters.DataCad_lf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached after the first read. AggregateClauseReset is the only place that clears it.
        ''' </summary>
        Public ReadOnly Property Num_lf() As AggregateParameter
            Get
                If _Num_lf_W Is Nothing Then
                    _Num_lf_W = TearOff.Num_lf
                End If
                Return _Num_lf_W
            End Get
        End Property

        Public ReadOnly Property Empresa_lf() As AggregateParameter
            Get
                If _Empresa_lf_W Is Nothing Then
                    _Empresa_lf_W = TearOff.Empresa_lf
                End If
                Return _Empresa_lf_W
            End Get
        End Property

        Public ReadOnly Property Data_lf() As AggregateParameter
            Get
                If _Data_lf_W Is Nothing Then
                    _Data_lf_W = TearOff.Data_lf
                End If
                Return _Data_lf_W
            End Get
        End Property

        Public ReadOnly Property Valor_lf() As AggregateParameter
            Get
                If _Valor_lf_W Is Nothing Then
                    _Valor_lf_W = TearOff.Valor_lf
                End If
                Return _Valor_lf_W
            End Get
        End Property

        Public ReadOnly Property Usr_lf() As AggregateParameter
            Get
                If _Usr_lf_W Is Nothing Then
                    _Usr_lf_W = TearOff.Usr_lf
                End If
                Return _Usr_lf_W
            End Get
        End Property

        Public ReadOnly Property Conta_lf() As AggregateParameter
            Get
                If _Conta_lf_W Is Nothing Then
                    _Conta_lf_W = TearOff.Conta_lf
                End If
                Return _Conta_lf_W
            End Get
        End Property

        Public ReadOnly Property Acao_lf() As AggregateParameter
            Get
                If _Acao_lf_W Is Nothing Then
                    _Acao_lf_W = TearOff.Acao_lf
                End If
                Return _Acao_lf_W
            End Get
        End Property

        Public ReadOnly Property Obs_lf() As AggregateParameter
            Get
                If _Obs_lf_W Is Nothing Then
                    _Obs_lf_W = TearOff.Obs_lf
                End If
                Return _Obs_lf_W
            End Get
        End Property

        Public ReadOnly Property Doc_lf() As AggregateParameter
            Get
                If _Doc_lf_W Is Nothing Then
                    _Doc_lf_W = TearOff.Doc_lf
                End If
                Return _Doc_lf_W
            End Get
        End Property

        Public ReadOnly Property Tipo_lf() As AggregateParameter
            Get
                If _Tipo_lf_W Is Nothing Then
                    _Tipo_lf_W = TearOff.Tipo_lf
                End If
                Return _Tipo_lf_W
            End Get
        End Property

        Public ReadOnly Property Obra_lf() As AggregateParameter
            Get
                If _Obra_lf_W Is Nothing Then
                    _Obra_lf_W = TearOff.Obra_lf
                End If
                Return _Obra_lf_W
            End Get
        End Property

        Public ReadOnly Property MesFisc_lf() As AggregateParameter
            Get
                If _MesFisc_lf_W Is Nothing Then
                    _MesFisc_lf_W = TearOff.MesFisc_lf
                End If
                Return _MesFisc_lf_W
            End Get
        End Property

        Public ReadOnly Property NumCheque_lf() As AggregateParameter
            Get
                If _NumCheque_lf_W Is Nothing Then
                    _NumCheque_lf_W = TearOff.NumCheque_lf
                End If
                Return _NumCheque_lf_W
            End Get
        End Property

        Public ReadOnly Property TipoProc_lf() As AggregateParameter
            Get
                If _TipoProc_lf_W Is Nothing Then
                    _TipoProc_lf_W = TearOff.TipoProc_lf
                End If
                Return _TipoProc_lf_W
            End Get
        End Property

        Public ReadOnly Property CategMovFin_Lf() As AggregateParameter
            Get
                If _CategMovFin_Lf_W Is Nothing Then
                    _CategMovFin_Lf_W = TearOff.CategMovFin_Lf
                End If
                Return _CategMovFin_Lf_W
            End Get
        End Property

        Public ReadOnly Property NumSeq_lf() As AggregateParameter
            Get
                If _NumSeq_lf_W Is Nothing Then
                    _NumSeq_lf_W = TearOff.NumSeq_lf
                End If
                Return _NumSeq_lf_W
            End Get
        End Property

        Public ReadOnly Property IDLanc_lf() As AggregateParameter
            Get
                If _IDLanc_lf_W Is Nothing Then
                    _IDLanc_lf_W = TearOff.IDLanc_lf
                End If
                Return _IDLanc_lf_W
            End Get
        End Property

        Public ReadOnly Property ContaCPartida_lf() As AggregateParameter
            Get
                If _ContaCPartida_lf_W Is Nothing Then
                    _ContaCPartida_lf_W = TearOff.ContaCPartida_lf
                End If
                Return _ContaCPartida_lf_W
            End Get
        End Property

        Public ReadOnly Property Ano_lf() As AggregateParameter
            Get
                If _Ano_lf_W Is Nothing Then
                    _Ano_lf_W = TearOff.Ano_lf
                End If
                Return _Ano_lf_W
            End Get
        End Property

        Public ReadOnly Property Historico_lf() As AggregateParameter
            Get
                If _Historico_lf_W Is Nothing Then
                    _Historico_lf_W = TearOff.Historico_lf
                End If
                Return _Historico_lf_W
            End Get
        End Property

        Public ReadOnly Property NumMsc_lf() As AggregateParameter
            Get
                If _NumMsc_lf_W Is Nothing Then
                    _NumMsc_lf_W = TearOff.NumMsc_lf
                End If
                Return _NumMsc_lf_W
            End Get
        End Property

        Public ReadOnly Property EmpresaInvestida_lf() As AggregateParameter
            Get
                If _EmpresaInvestida_lf_W Is Nothing Then
                    _EmpresaInvestida_lf_W = TearOff.EmpresaInvestida_lf
                End If
                Return _EmpresaInvestida_lf_W
            End Get
        End Property

        Public ReadOnly Property DataCad_lf() As AggregateParameter
            Get
                If _DataCad_lf_W Is Nothing Then
                    _DataCad_lf_W = TearOff.DataCad_lf
                End If
                Return _DataCad_lf_W
            End Get
        End Property

        ''' <summary>
        ''' Every slot here must also appear in AggregateClauseReset.
        ''' </summary>
        Private _Num_lf_W As AggregateParameter = Nothing
        Private _Empresa_lf_W As AggregateParameter = Nothing
        Private _Data_lf_W As AggregateParameter = Nothing
        Private _Valor_lf_W As AggregateParameter = Nothing
        Private _Usr_lf_W As AggregateParameter = Nothing
        Private _Conta_lf_W As AggregateParameter = Nothing
        Private _Acao_lf_W As AggregateParameter = Nothing
        Private _Obs_lf_W As AggregateParameter = Nothing
        Private _Doc_lf_W As AggregateParameter = Nothing
        Private _Tipo_lf_W As AggregateParameter = Nothing
        Private _Obra_lf_W As AggregateParameter = Nothing
        Private _MesFisc_lf_W As AggregateParameter = Nothing
        Private _NumCheque_lf_W As AggregateParameter = Nothing
        Private _TipoProc_lf_W As AggregateParameter = Nothing
        Private _CategMovFin_Lf_W As AggregateParameter = Nothing
        Private _NumSeq_lf_W As AggregateParameter = Nothing
        Private _IDLanc_lf_W As AggregateParameter = Nothing
        Private _ContaCPartida_lf_W As AggregateParameter = Nothing
        Private _Ano_lf_W As AggregateParameter = Nothing
        Private _Historico_lf_W As AggregateParameter = Nothing
        Private _NumMsc_lf_W As AggregateParameter = Nothing
        Private _EmpresaInvestida_lf_W As AggregateParameter = Nothing
        Private _DataCad_lf_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Same order as WhereClauseReset: the caches are cleared, then the query's aggregates
        ''' are flushed.
        ''' </summary>
        Public Sub AggregateClauseReset()
            _Num_lf_W = Nothing
            _Empresa_lf_W = Nothing
            _Data_lf_W = Nothing
            _Valor_lf_W = Nothing
            _Usr_lf_W = Nothing
            _Conta_lf_W = Nothing
            _Acao_lf_W = Nothing
            _Obs_lf_W = Nothing
            _Doc_lf_W = Nothing
            _Tipo_lf_W = Nothing
            _Obra_lf_W = Nothing
            _MesFisc_lf_W = Nothing
            _NumCheque_lf_W = Nothing
            _TipoProc_lf_W = Nothing
            _CategMovFin_Lf_W = Nothing
            _NumSeq_lf_W = Nothing
            _IDLanc_lf_W = Nothing
            _ContaCPartida_lf_W = Nothing
            _Ano_lf_W = Nothing
            _Historico_lf_W = Nothing
            _NumMsc_lf_W = Nothing
            _EmpresaInvestida_lf_W = Nothing
            _DataCad_lf_W = Nothing
            Me._entity.Query.FlushAggregateParameters()
        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Aggregate clause.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Created lazily, once per entity.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region

#Region "Join Clause"
    ''' <summary>
    ''' JoinClause for the table
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Wraps one JoinParameter, the join to a single aliased table. The conditions
        ''' themselves live in that parameter's JoinConditions dictionary, keyed by column text.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built over the same JoinParameter, so tear-off conditions land in the same
        ''' dictionary as those from AddJoinCondition.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' Passes the JoinParameter itself, not this clause, so the tear-off edits the
                    ' shared JoinConditions dictionary and never touches the _J caches of this
                    ' clause.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result. ClearResultColumn removes all such
        ''' columns.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the condition dictionary of this join only.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            ' The 23 cache slots are cleared along with the dictionary; otherwise a cached
            ' property would hand back a condition that JoinConditions no longer holds.
            Me._Num_lf_J = Nothing
            Me._Empresa_lf_J = Nothing
            Me._Data_lf_J = Nothing
            Me._Valor_lf_J = Nothing
            Me._Usr_lf_J = Nothing
            Me._Conta_lf_J = Nothing
            Me._Acao_lf_J = Nothing
            Me._Obs_lf_J = Nothing
            Me._Doc_lf_J = Nothing
            Me._Tipo_lf_J = Nothing
            Me._Obra_lf_J = Nothing
            Me._MesFisc_lf_J = Nothing
            Me._NumCheque_lf_J = Nothing
            Me._TipoProc_lf_J = Nothing
            Me._CategMovFin_Lf_J = Nothing
            Me._NumSeq_lf_J = Nothing
            Me._IDLanc_lf_J = Nothing
            Me._ContaCPartida_lf_J = Nothing
            Me._Ano_lf_J = Nothing
            Me._Historico_lf_J = Nothing
            Me._NumMsc_lf_J = Nothing
            Me._EmpresaInvestida_lf_J = Nothing
            Me._DataCad_lf_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for ColumnParameter, creating and registering one when the
        ''' computed key is new. FromJoinClause decides whether the key is the bare column name or
        ''' that column qualified by another join's alias.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String

            ' With FromJoinClause Nothing the key is the bare column name, the same key the
            ' TearOff properties use. Both routes then return one shared condition for that
            ' column.
            If FromJoinClause Is Nothing Then
                ' Example: Parameters.Conta_lf is named "@Conta_lf", so the key becomes
                ' "Conta_lf", the same text the Conta_lf tear-off looks up.
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Example: a FromJoinClause with alias J1 and Parameters.Conta_lf give the key
                ' "[J1].[Conta_lf]", which never equals a bare-name tear-off key.
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' A repeated key returns the existing condition unchanged, so the Operand argument
            ' of a later call has no effect.
            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = Me._joinparameter.JoinConditions(columnName)
            Else
                ' The empty string and False are passed as given. The last argument is Nothing
                ' here, while the tear-offs pass "LancFiscal", so conditions from the two routes
                ' differ in that value even under the same key.
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If

            Return condition
        End Function

#Region "TearOff's"
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                ' Stores the JoinParameter, so conditions made here sit in the same dictionary
                ' that AddJoinCondition and ClearJoinConditions use.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Looks the condition up by bare column name before creating one. Unlike the where
            ''' and aggregate tear-offs, repeated reads here never add a duplicate.
            ''' </summary>
            Public ReadOnly Property Num_lf() As JoinCondition
                Get
                    ' New conditions below receive the literal table name "LancFiscal" as their
                    ' last argument, not QuerySource, so they do not follow a change of
                    ' QuerySource. The same holds for every column.
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Num_lf") Then
                        ' A hit returns the stored condition untouched, with whatever operand it
                        ' was created with, including one created by AddJoinCondition with a
                        ' non-default operand.
                        where = Me._clause.JoinConditions("Num_lf")
                    Else
                        ' New conditions default to Equal. The key string here must stay
                        ' identical to ColumnNames.Num_lf and to the text AddJoinCondition
                        ' derives from Parameters.Num_lf; otherwise the two routes would
                        ' create separate conditions for one column.
                        where = New JoinCondition("Num_lf", Parameters.Num_lf, "", WhereParameter.Operand.Equal, False, Nothing, "LancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_lf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looked up by the bare key "Empresa_lf"; a condition that AddJoinCondition
                    ' stored under an alias-qualified key is not found here, and a second one is
                    ' created.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_lf") Then
                        where = Me._clause.JoinConditions("Empresa_lf")
                    Else
                        where = New JoinCondition("Empresa_lf", Parameters.Empresa_lf, "", WhereParameter.Operand.Equal, False, Nothing, "LancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_lf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Data_lf") Then
                        where = Me._clause.JoinConditions("Data_lf")
                    Else
                        where = New JoinCondition("Data_lf", Parameters.Data_lf, "", WhereParameter.Operand.Equal, False, Nothing, "LancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_lf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Valor_lf") Then
                        where = Me._clause.JoinConditions("Valor_lf")
                    Else
                        where = New JoinCondition("Valor_lf", Parameters.Valor_lf, "", WhereParameter.Operand.Equal, False, Nothing, "LancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Usr_lf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Usr_lf") Then
                        where = Me._clause.JoinConditions("Usr_lf")
                    Else
                        where = New JoinCondition("Usr_lf", Parameters.Usr_lf, "", WhereParameter.Operand.Equal, False, Nothing, "LancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_lf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Conta_lf") Then
                        where = Me._clause.JoinConditions("Conta_lf")
                    Else
                        where = New JoinCondition("Conta_lf", Parameters.Conta_lf, "", WhereParameter.Operand.Equal, False, Nothing, "LancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Acao_lf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Acao_lf") Then
                        where = Me._clause.JoinConditions("Acao_lf")
                    Else
                        where = New JoinCondition("Acao_lf", Parameters.Acao_lf, "", WhereParameter.Operand.Equal, False, Nothing, "LancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_lf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Obs_lf") Then
                        where = Me._clause.JoinConditions("Obs_lf")
                    Else
                        where = New JoinCondition("Obs_lf", Parameters.Obs_lf, "", WhereParameter.Operand.Equal, False, Nothing, "LancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Doc_lf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Doc_lf") Then
                        where = Me._clause.JoinConditions("Doc_lf")
                    Else
                        where = New JoinCondition("Doc_lf", Parameters.Doc_lf, "", WhereParameter.Operand.Equal, False, Nothing, "LancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_lf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Tipo_lf") Then
                        where = Me._clause.JoinConditions("Tipo_lf")
                    Else
                        where = New JoinCondition("Tipo_lf", Parameters.Tipo_lf, "", WhereParameter.Operand.Equal, False, Nothing, "LancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_lf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Obra_lf") Then
                        where = Me._clause.JoinConditions("Obra_lf")
                    Else
                        where = New JoinCondition("Obra_lf", Parameters.Obra_lf, "", WhereParameter.Operand.Equal, False, Nothing, "LancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property MesFisc_lf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("MesFisc_lf") Then
                        where = Me._clause.JoinConditions("MesFisc_lf")
                    Else
                        where = New JoinCondition("MesFisc_lf", Parameters.MesFisc_lf, "", WhereParameter.Operand.Equal, False, Nothing, "LancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCheque_lf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumCheque_lf") Then
                        where = Me._clause.JoinConditions("NumCheque_lf")
                    Else
                        where = New JoinCondition("NumCheque_lf", Parameters.NumCheque_lf, "", WhereParameter.Operand.Equal, False, Nothing, "LancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoProc_lf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("TipoProc_lf") Then
                        where = Me._clause.JoinConditions("TipoProc_lf")
                    Else
                        where = New JoinCondition("TipoProc_lf", Parameters.TipoProc_lf, "", WhereParameter.Operand.Equal, False, Nothing, "LancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CategMovFin_Lf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The ContainsKey lookup uses this exact text with the capital L, the spelling
                    ' AddJoinCondition also derives from the name of Parameters.CategMovFin_Lf.
                    If Me._clause.JoinConditions.ContainsKey("CategMovFin_Lf") Then
                        where = Me._clause.JoinConditions("CategMovFin_Lf")
                    Else
                        where = New JoinCondition("CategMovFin_Lf", Parameters.CategMovFin_Lf, "", WhereParameter.Operand.Equal, False, Nothing, "LancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSeq_lf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumSeq_lf") Then
                        where = Me._clause.JoinConditions("NumSeq_lf")
                    Else
                        where = New JoinCondition("NumSeq_lf", Parameters.NumSeq_lf, "", WhereParameter.Operand.Equal, False, Nothing, "LancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property IDLanc_lf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("IDLanc_lf") Then
                        where = Me._clause.JoinConditions("IDLanc_lf")
                    Else
                        where = New JoinCondition("IDLanc_lf", Parameters.IDLanc_lf, "", WhereParameter.Operand.Equal, False, Nothing, "LancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaCPartida_lf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ContaCPartida_lf") Then
                        where = Me._clause.JoinConditions("ContaCPartida_lf")
                    Else
                        where = New JoinCondition("ContaCPartida_lf", Parameters.ContaCPartida_lf, "", WhereParameter.Operand.Equal, False, Nothing, "LancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Ano_lf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Ano_lf") Then
                        where = Me._clause.JoinConditions("Ano_lf")
                    Else
                        where = New JoinCondition("Ano_lf", Parameters.Ano_lf, "", WhereParameter.Operand.Equal, False, Nothing, "LancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Historico_lf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Historico_lf") Then
                        where = Me._clause.JoinConditions("Historico_lf")
                    Else
                        where = New JoinCondition("Historico_lf", Parameters.Historico_lf, "", WhereParameter.Operand.Equal, False, Nothing, "LancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMsc_lf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumMsc_lf") Then
                        where = Me._clause.JoinConditions("NumMsc_lf")
                    Else
                        where = New JoinCondition("NumMsc_lf", Parameters.NumMsc_lf, "", WhereParameter.Operand.Equal, False, Nothing, "LancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaInvestida_lf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("EmpresaInvestida_lf") Then
                        where = Me._clause.JoinConditions("EmpresaInvestida_lf")
                    Else
                        where = New JoinCondition("EmpresaInvestida_lf", Parameters.EmpresaInvestida_lf, "", WhereParameter.Operand.Equal, False, Nothing, "LancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_lf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCad_lf") Then
                        where = Me._clause.JoinConditions("DataCad_lf")
                    Else
                        where = New JoinCondition("DataCad_lf", Parameters.DataCad_lf, "", WhereParameter.Operand.Equal, False, Nothing, "LancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy returns a new JoinClause on every lookup,
        ''' so this cache only covers reads made through one instance. The tear-off lookup by
        ''' key keeps the condition unique across instances.
        ''' </summary>
        Public ReadOnly Property Num_lf() As JoinCondition
            Get
                If _Num_lf_J Is Nothing Then
                    _Num_lf_J = TearOff.Num_lf
                End If
                Return _Num_lf_J
            End Get
        End Property

        Public ReadOnly Property Empresa_lf() As JoinCondition
            Get
                If _Empresa_lf_J Is Nothing Then
                    _Empresa_lf_J = TearOff.Empresa_lf
                End If
                Return _Empresa_lf_J
            End Get
        End Property

        Public ReadOnly Property Data_lf() As JoinCondition
            Get
                If _Data_lf_J Is Nothing Then
                    _Data_lf_J = TearOff.Data_lf
                End If
                Return _Data_lf_J
            End Get
        End Property

        Public ReadOnly Property Valor_lf() As JoinCondition
            Get
                If _Valor_lf_J Is Nothing Then
                    _Valor_lf_J = TearOff.Valor_lf
                End If
                Return _Valor_lf_J
            End Get
        End Property

        Public ReadOnly Property Usr_lf() As JoinCondition
            Get
                If _Usr_lf_J Is Nothing Then
                    _Usr_lf_J = TearOff.Usr_lf
                End If
                Return _Usr_lf_J
            End Get
        End Property

        Public ReadOnly Property Conta_lf() As JoinCondition
            Get
                If _Conta_lf_J Is Nothing Then
                    _Conta_lf_J = TearOff.Conta_lf
                End If
                Return _Conta_lf_J
            End Get
        End Property

        Public ReadOnly Property Acao_lf() As JoinCondition
            Get
                If _Acao_lf_J Is Nothing Then
                    _Acao_lf_J = TearOff.Acao_lf
                End If
                Return _Acao_lf_J
            End Get
        End Property

        Public ReadOnly Property Obs_lf() As JoinCondition
            Get
                If _Obs_lf_J Is Nothing Then
                    _Obs_lf_J = TearOff.Obs_lf
                End If
                Return _Obs_lf_J
            End Get
        End Property

        Public ReadOnly Property Doc_lf() As JoinCondition
            Get
                If _Doc_lf_J Is Nothing Then
                    _Doc_lf_J = TearOff.Doc_lf
                End If
                Return _Doc_lf_J
            End Get
        End Property

        Public ReadOnly Property Tipo_lf() As JoinCondition
            Get
                If _Tipo_lf_J Is Nothing Then
                    _Tipo_lf_J = TearOff.Tipo_lf
                End If
                Return _Tipo_lf_J
            End Get
        End Property

        Public ReadOnly Property Obra_lf() As JoinCondition
            Get
                If _Obra_lf_J Is Nothing Then
                    _Obra_lf_J = TearOff.Obra_lf
                End If
                Return _Obra_lf_J
            End Get
        End Property

        Public ReadOnly Property MesFisc_lf() As JoinCondition
            Get
                If _MesFisc_lf_J Is Nothing Then
                    _MesFisc_lf_J = TearOff.MesFisc_lf
                End If
                Return _MesFisc_lf_J
            End Get
        End Property

        Public ReadOnly Property NumCheque_lf() As JoinCondition
            Get
                If _NumCheque_lf_J Is Nothing Then
                    _NumCheque_lf_J = TearOff.NumCheque_lf
                End If
                Return _NumCheque_lf_J
            End Get
        End Property

        Public ReadOnly Property TipoProc_lf() As JoinCondition
            Get
                If _TipoProc_lf_J Is Nothing Then
                    _TipoProc_lf_J = TearOff.TipoProc_lf
                End If
                Return _TipoProc_lf_J
            End Get
        End Property

        Public ReadOnly Property CategMovFin_Lf() As JoinCondition
            Get
                If _CategMovFin_Lf_J Is Nothing Then
                    _CategMovFin_Lf_J = TearOff.CategMovFin_Lf
                End If
                Return _CategMovFin_Lf_J
            End Get
        End Property

        Public ReadOnly Property NumSeq_lf() As JoinCondition
            Get
                If _NumSeq_lf_J Is Nothing Then
                    _NumSeq_lf_J = TearOff.NumSeq_lf
                End If
                Return _NumSeq_lf_J
            End Get
        End Property

        Public ReadOnly Property IDLanc_lf() As JoinCondition
            Get
                If _IDLanc_lf_J Is Nothing Then
                    _IDLanc_lf_J = TearOff.IDLanc_lf
                End If
                Return _IDLanc_lf_J
            End Get
        End Property

        Public ReadOnly Property ContaCPartida_lf() As JoinCondition
            Get
                If _ContaCPartida_lf_J Is Nothing Then
                    _ContaCPartida_lf_J = TearOff.ContaCPartida_lf
                End If
                Return _ContaCPartida_lf_J
            End Get
        End Property

        Public ReadOnly Property Ano_lf() As JoinCondition
            Get
                If _Ano_lf_J Is Nothing Then
                    _Ano_lf_J = TearOff.Ano_lf
                End If
                Return _Ano_lf_J
            End Get
        End Property

        Public ReadOnly Property Historico_lf() As JoinCondition
            Get
                If _Historico_lf_J Is Nothing Then
                    _Historico_lf_J = TearOff.Historico_lf
                End If
                Return _Historico_lf_J
            End Get
        End Property

        Public ReadOnly Property NumMsc_lf() As JoinCondition
            Get
                If _NumMsc_lf_J Is Nothing Then
                    _NumMsc_lf_J = TearOff.NumMsc_lf
                End If
                Return _NumMsc_lf_J
            End Get
        End Property

        Public ReadOnly Property EmpresaInvestida_lf() As JoinCondition
            Get
                If _EmpresaInvestida_lf_J Is Nothing Then
                    _EmpresaInvestida_lf_J = TearOff.EmpresaInvestida_lf
                End If
                Return _EmpresaInvestida_lf_J
            End Get
        End Property

        Public ReadOnly Property DataCad_lf() As JoinCondition
            Get
                If _DataCad_lf_J Is Nothing Then
                    _DataCad_lf_J = TearOff.DataCad_lf
                End If
                Return _DataCad_lf_J
            End Get
        End Property

        ''' <summary>
        ''' A JoinClause returned by JoinsProxy starts with every slot Nothing, since the proxy
        ''' builds a new clause on each lookup; ClearJoinConditions resets them all together.
        ''' </summary>
        Private _Num_lf_J As JoinCondition = Nothing
        Private _Empresa_lf_J As JoinCondition = Nothing
        Private _Data_lf_J As JoinCondition = Nothing
        Private _Valor_lf_J As JoinCondition = Nothing
        Private _Usr_lf_J As JoinCondition = Nothing
        Private _Conta_lf_J As JoinCondition = Nothing
        Private _Acao_lf_J As JoinCondition = Nothing
        Private _Obs_lf_J As JoinCondition = Nothing
        Private _Doc_lf_J As JoinCondition = Nothing
        Private _Tipo_lf_J As JoinCondition = Nothing
        Private _Obra_lf_J As JoinCondition = Nothing
        Private _MesFisc_lf_J As JoinCondition = Nothing
        Private _NumCheque_lf_J As JoinCondition = Nothing
        Private _TipoProc_lf_J As JoinCondition = Nothing
        Private _CategMovFin_Lf_J As JoinCondition = Nothing
        Private _NumSeq_lf_J As JoinCondition = Nothing
        Private _IDLanc_lf_J As JoinCondition = Nothing
        Private _ContaCPartida_lf_J As JoinCondition = Nothing
        Private _Ano_lf_J As JoinCondition = Nothing
        Private _Historico_lf_J As JoinCondition = Nothing
        Private _NumMsc_lf_J As JoinCondition = Nothing
        Private _EmpresaInvestida_lf_J As JoinCondition = Nothing
        Private _DataCad_lf_J As JoinCondition = Nothing

        ''' <summary>
        ''' Held by the proxy's list; this clause only references it, so conditions added through
        ''' the clause remain after the clause object is gone.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' JoinsProxy for the table
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that has not been added, so callers must check before
        ''' reading columns. A new JoinClause wraps the stored JoinParameter on every call, and
        ''' nothing held by the wrapper itself persists between calls.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains and MyBase.Item come from ListJoinsParameter. Overloads with this
                ' signature hides the base Item, so indexing a JoinsProxy by alias yields a
                ' JoinClause.
                If Me.Contains(JoinedAlias) Then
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
    ''' One parameter factory per column. Each read calls the factory again rather than reusing
    ''' a stored object. Each name without its "@" must equal the column name, because
    ''' GetInsertCommand builds its column list from these names.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Read by LoadByPrimaryKey, GetDeleteCommand, CreateParameters and every builder, so a
        ''' change to this declaration reaches selects, writes and conditions at once. The same
        ''' holds for every parameter in this class.
        ''' </summary>
        Public Shared ReadOnly Property Num_lf As Parameter
            Get
                ' BigInt, matching the Long property: -9,223,372,036,854,775,808 to
                ' 9,223,372,036,854,775,807.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_lf", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_lf As Parameter
            Get
                ' SmallInt, matching the Short property: -32,768 to 32,767. Ano_lf, NumMsc_lf
                ' and EmpresaInvestida_lf use the same type.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_lf", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Third argument 0, as for every fixed-width declaration here; only the VarChar columns
        ''' and the two adDouble ones pass a nonzero third argument.
        ''' </summary>
        Public Shared ReadOnly Property Data_lf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Data_lf", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_lf As Parameter
            Get
                ' Declared with the ADO type enum rather than SqlDbType, as adDouble to match
                ' the Double property. NumSeq_lf is declared the same way.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_lf", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Usr_lf As Parameter
            Get
                ' Declared size: 8 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@Usr_lf", SqlDbType.VarChar, 8)
            End Get
        End Property

        ''' <summary>
        ''' 25 characters, the same declared size as ContaCPartida_lf.
        ''' </summary>
        Public Shared ReadOnly Property Conta_lf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Conta_lf", SqlDbType.VarChar, 25)
            End Get
        End Property

        Public Shared ReadOnly Property Acao_lf As Parameter
            Get
                ' Declared size: 1 character.
                Return UAUADODBUtil.CriaADODBAParameter("@Acao_lf", SqlDbType.VarChar, 1)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_lf As Parameter
            Get
                ' Obs_lf and Historico_lf both declare 500 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_lf", SqlDbType.VarChar, 500)
            End Get
        End Property

        ''' <summary>
        ''' 50 characters, the same declared size as NumCheque_lf.
        ''' </summary>
        Public Shared ReadOnly Property Doc_lf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Doc_lf", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_lf As Parameter
            Get
                ' TinyInt holds 0 to 255, matching the Byte property.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_lf", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' 5 characters, the same declared size as CategMovFin_Lf.
        ''' </summary>
        Public Shared ReadOnly Property Obra_lf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_lf", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' DateTime with third argument 0, the same declaration as Data_lf and DataCad_lf.
        ''' </summary>
        Public Shared ReadOnly Property MesFisc_lf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MesFisc_lf", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' 50 characters, like Doc_lf.
        ''' </summary>
        Public Shared ReadOnly Property NumCheque_lf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCheque_lf", SqlDbType.VarChar, 50)
            End Get
        End Property

        ''' <summary>
        ''' 2 characters; with Acao_lf at 1, these are the two shortest text declarations in this
        ''' table.
        ''' </summary>
        Public Shared ReadOnly Property TipoProc_lf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoProc_lf", SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property CategMovFin_Lf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CategMovFin_Lf", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' Same call shape as Valor_lf except for the last argument, 0 here and 6 there; the Double
        ''' property NumSeq_lf sits on top of it.
        ''' </summary>
        Public Shared ReadOnly Property NumSeq_lf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSeq_lf", DataTypeEnum.adDouble, 18, 0)
            End Get
        End Property

        ''' <summary>
        ''' 150 characters, the largest text size after the two 500-character columns.
        ''' </summary>
        Public Shared ReadOnly Property IDLanc_lf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IDLanc_lf", SqlDbType.VarChar, 150)
            End Get
        End Property

        ''' <summary>
        ''' 25 characters, like Conta_lf.
        ''' </summary>
        Public Shared ReadOnly Property ContaCPartida_lf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContaCPartida_lf", SqlDbType.VarChar, 25)
            End Get
        End Property

        ''' <summary>
        ''' SmallInt with third argument 0, matching the Short property Ano_lf.
        ''' </summary>
        Public Shared ReadOnly Property Ano_lf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ano_lf", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' VarChar with the largest declared size in this table, tied with Obs_lf.
        ''' </summary>
        Public Shared ReadOnly Property Historico_lf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Historico_lf", SqlDbType.VarChar, 500)
            End Get
        End Property

        ''' <summary>
        ''' SmallInt with third argument 0, matching the Short property NumMsc_lf.
        ''' </summary>
        Public Shared ReadOnly Property NumMsc_lf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMsc_lf", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' SmallInt as for the key column Empresa_lf, though this column is not listed in
        ''' GetPrimaryKeyFields.
        ''' </summary>
        Public Shared ReadOnly Property EmpresaInvestida_lf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaInvestida_lf", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' DateTime with third argument 0; the value bound here is the one ValidaDadosNotNull
        ''' compares with its midnight constant before any write.
        ''' </summary>
        Public Shared ReadOnly Property DataCad_lf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_lf", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column names as constants. Each value must equal the table column and the matching
    ''' parameter name without "@". The typed properties, the where and aggregate builders and
    ''' the NULL checks all look columns up by these strings. CategMovFin_Lf has a capital L,
    ''' and that spelling must match everywhere it appears.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' The key names also appear as literals in GetPrimaryKeyFields, and every column name
        ''' appears as a literal in the join tear-off keys and in the IsColumnNull calls of
        ''' GetInfoData; those copies do not follow a change made here.
        ''' </summary>
        Public Const Num_lf As String = "Num_lf"
        Public Const Empresa_lf As String = "Empresa_lf"
        Public Const Data_lf As String = "Data_lf"
        Public Const Valor_lf As String = "Valor_lf"
        Public Const Usr_lf As String = "Usr_lf"
        Public Const Conta_lf As String = "Conta_lf"
        Public Const Acao_lf As String = "Acao_lf"
        Public Const Obs_lf As String = "Obs_lf"
        Public Const Doc_lf As String = "Doc_lf"
        Public Const Tipo_lf As String = "Tipo_lf"
        Public Const Obra_lf As String = "Obra_lf"
        Public Const MesFisc_lf As String = "MesFisc_lf"
        Public Const NumCheque_lf As String = "NumCheque_lf"
        Public Const TipoProc_lf As String = "TipoProc_lf"
        Public Const CategMovFin_Lf As String = "CategMovFin_Lf"
        Public Const NumSeq_lf As String = "NumSeq_lf"
        Public Const IDLanc_lf As String = "IDLanc_lf"
        Public Const ContaCPartida_lf As String = "ContaCPartida_lf"
        Public Const Ano_lf As String = "Ano_lf"
        Public Const Historico_lf As String = "Historico_lf"
        Public Const NumMsc_lf As String = "NumMsc_lf"
        Public Const EmpresaInvestida_lf As String = "EmpresaInvestida_lf"
        Public Const DataCad_lf As String = "DataCad_lf"
    End Class

#End Region

#Region "Fields Collection"
    ''' <summary>
    ''' One slot per column for the ADO Field of the current row. It is passed to GetField with
    ''' the column name on every property access. The class is private, so only this class reads
    ''' or writes the slots.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Each slot is Nothing until assigned; every property in this class passes it to GetField
        ''' together with the column name, never on its own.
        ''' </summary>
        Public Property Num_lf() As UAUADODB.Field
            Get
                Return _Num_lf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Num_lf = Value
            End Set
        End Property
        Private _Num_lf As UAUADODB.Field

        Public Property Empresa_lf() As UAUADODB.Field
            Get
                Return _Empresa_lf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Empresa_lf = Value
            End Set
        End Property
        Private _Empresa_lf As UAUADODB.Field

        Public Property Data_lf() As UAUADODB.Field
            Get
                Return _Data_lf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Data_lf = Value
            End Set
        End Property
        Private _Data_lf As UAUADODB.Field

        Public Property Valor_lf() As UAUADODB.Field
            Get
                Return _Valor_lf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Valor_lf = Value
            End Set
        End Property
        Private _Valor_lf As UAUADODB.Field

        Public Property Usr_lf() As UAUADODB.Field
            Get
                Return _Usr_lf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Usr_lf = Value
            End Set
        End Property
        Private _Usr_lf As UAUADODB.Field

        Public Property Conta_lf() As UAUADODB.Field
            Get
                Return _Conta_lf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Conta_lf = Value
            End Set
        End Property
        Private _Conta_lf As UAUADODB.Field

        Public Property Acao_lf() As UAUADODB.Field
            Get
                Return _Acao_lf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Acao_lf = Value
            End Set
        End Property
        Private _Acao_lf As UAUADODB.Field

        Public Property Obs_lf() As UAUADODB.Field
            Get
                Return _Obs_lf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Obs_lf = Value
            End Set
        End Property
        Private _Obs_lf As UAUADODB.Field

        Public Property Doc_lf() As UAUADODB.Field
            Get
                Return _Doc_lf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Doc_lf = Value
            End Set
        End Property
        Private _Doc_lf As UAUADODB.Field

        Public Property Tipo_lf() As UAUADODB.Field
            Get
                Return _Tipo_lf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Tipo_lf = Value
            End Set
        End Property
        Private _Tipo_lf As UAUADODB.Field

        Public Property Obra_lf() As UAUADODB.Field
            Get
                Return _Obra_lf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Obra_lf = Value
            End Set
        End Property
        Private _Obra_lf As UAUADODB.Field

        Public Property MesFisc_lf() As UAUADODB.Field
            Get
                Return _MesFisc_lf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _MesFisc_lf = Value
            End Set
        End Property
        Private _MesFisc_lf As UAUADODB.Field

        Public Property NumCheque_lf() As UAUADODB.Field
            Get
                Return _NumCheque_lf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumCheque_lf = Value
            End Set
        End Property
        Private _NumCheque_lf As UAUADODB.Field

        Public Property TipoProc_lf() As UAUADODB.Field
            Get
                Return _TipoProc_lf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoProc_lf = Value
            End Set
        End Property
        Private _TipoProc_lf As UAUADODB.Field

        Public Property CategMovFin_Lf() As UAUADODB.Field
            Get
                Return _CategMovFin_Lf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CategMovFin_Lf = Value
            End Set
        End Property
        Private _CategMovFin_Lf As UAUADODB.Field

        Public Property NumSeq_lf() As UAUADODB.Field
            Get
                Return _NumSeq_lf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumSeq_lf = Value
            End Set
        End Property
        Private _NumSeq_lf As UAUADODB.Field

        Public Property IDLanc_lf() As UAUADODB.Field
            Get
                Return _IDLanc_lf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _IDLanc_lf = Value
            End Set
        End Property
        Private _IDLanc_lf As UAUADODB.Field

        Public Property ContaCPartida_lf() As UAUADODB.Field
            Get
                Return _ContaCPartida_lf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ContaCPartida_lf = Value
            End Set
        End Property
        Private _ContaCPartida_lf As UAUADODB.Field

        Public Property Ano_lf() As UAUADODB.Field
            Get
                Return _Ano_lf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Ano_lf = Value
            End Set
        End Property
        Private _Ano_lf As UAUADODB.Field

        Public Property Historico_lf() As UAUADODB.Field
            Get
                Return _Historico_lf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Historico_lf = Value
            End Set
        End Property
        Private _Historico_lf As UAUADODB.Field

        Public Property NumMsc_lf() As UAUADODB.Field
            Get
                Return _NumMsc_lf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumMsc_lf = Value
            End Set
        End Property
        Private _NumMsc_lf As UAUADODB.Field

        Public Property EmpresaInvestida_lf() As UAUADODB.Field
            Get
                Return _EmpresaInvestida_lf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _EmpresaInvestida_lf = Value
            End Set
        End Property
        Private _EmpresaInvestida_lf As UAUADODB.Field

        Public Property DataCad_lf() As UAUADODB.Field
            Get
                Return _DataCad_lf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataCad_lf = Value
            End Set
        End Property
        Private _DataCad_lf As UAUADODB.Field
    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' COM-exposed mirror of ColumnNames. That class is marked ComVisible(False) and its
    ''' members are constants, so COM clients read the names through these properties instead. A
    ''' rename belongs in ColumnNames only; these properties return its constants.
    ''' </summary>
    <ComClass()> _
    Public Class LancFiscalColumnNames

        ''' <summary>
        ''' Returns the ColumnNames constant, so COM clients and .NET code get identical text for
        ''' every column.
        ''' </summary>
        Public ReadOnly Property Num_lf() As String
            Get
                Return ColumnNames.Num_lf
            End Get
        End Property

        Public ReadOnly Property Empresa_lf() As String
            Get
                Return ColumnNames.Empresa_lf
            End Get
        End Property

        Public ReadOnly Property Data_lf() As String
            Get
                Return ColumnNames.Data_lf
            End Get
        End Property

        Public ReadOnly Property Valor_lf() As String
            Get
                Return ColumnNames.Valor_lf
            End Get
        End Property

        Public ReadOnly Property Usr_lf() As String
            Get
                Return ColumnNames.Usr_lf
            End Get
        End Property

        Public ReadOnly Property Conta_lf() As String
            Get
                Return ColumnNames.Conta_lf
            End Get
        End Property

        Public ReadOnly Property Acao_lf() As String
            Get
                Return ColumnNames.Acao_lf
            End Get
        End Property

        Public ReadOnly Property Obs_lf() As String
            Get
                Return ColumnNames.Obs_lf
            End Get
        End Property

        Public ReadOnly Property Doc_lf() As String
            Get
                Return ColumnNames.Doc_lf
            End Get
        End Property

        Public ReadOnly Property Tipo_lf() As String
            Get
                Return ColumnNames.Tipo_lf
            End Get
        End Property

        Public ReadOnly Property Obra_lf() As String
            Get
                Return ColumnNames.Obra_lf
            End Get
        End Property

        Public ReadOnly Property MesFisc_lf() As String
            Get
                Return ColumnNames.MesFisc_lf
            End Get
        End Property

        Public ReadOnly Property NumCheque_lf() As String
            Get
                Return ColumnNames.NumCheque_lf
            End Get
        End Property

        Public ReadOnly Property TipoProc_lf() As String
            Get
                Return ColumnNames.TipoProc_lf
            End Get
        End Property

        Public ReadOnly Property CategMovFin_Lf() As String
            Get
                Return ColumnNames.CategMovFin_Lf
            End Get
        End Property

        Public ReadOnly Property NumSeq_lf() As String
            Get
                Return ColumnNames.NumSeq_lf
            End Get
        End Property

        Public ReadOnly Property IDLanc_lf() As String
            Get
                Return ColumnNames.IDLanc_lf
            End Get
        End Property

        Public ReadOnly Property ContaCPartida_lf() As String
            Get
                Return ColumnNames.ContaCPartida_lf
            End Get
        End Property

        Public ReadOnly Property Ano_lf() As String
            Get
                Return ColumnNames.Ano_lf
            End Get
        End Property

        Public ReadOnly Property Historico_lf() As String
            Get
                Return ColumnNames.Historico_lf
            End Get
        End Property

        Public ReadOnly Property NumMsc_lf() As String
            Get
                Return ColumnNames.NumMsc_lf
            End Get
        End Property

        Public ReadOnly Property EmpresaInvestida_lf() As String
            Get
                Return ColumnNames.EmpresaInvestida_lf
            End Get
        End Property

        Public ReadOnly Property DataCad_lf() As String
            Get
                Return ColumnNames.DataCad_lf
            End Get
        End Property

    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' Each accessor hands the field slot and the column name to GetField. The Get/Set helper
    ''' pair matches the column type, for example GetLong and SetLong for the BigInt column.
    ''' </summary>
    Public Overridable Property Num_lf As Long
        Get
            ' No NULL test here, unlike s_Num_lf, so reading a NULL Num_lf leaves the result to
            ' whatever GetLong does with that field.
            Return MyBase.GetLong(MyBase.GetField(Me.fields.Num_lf, ColumnNames.Num_lf))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(Me.fields.Num_lf, ColumnNames.Num_lf), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short, matching the SmallInt declaration; the second half of the key that LoadByPrimaryKey
    ''' and Delete take as Short and Int16 arguments.
    ''' </summary>
    Public Overridable Property Empresa_lf As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_lf, ColumnNames.Empresa_lf))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_lf, ColumnNames.Empresa_lf), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime, matching the DateTime parameter. MesFisc_lf and DataCad_lf use the same type.
    ''' </summary>
    Public Overridable Property Data_lf As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Data_lf, ColumnNames.Data_lf))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.Data_lf, ColumnNames.Data_lf), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double on top of the adDouble declaration. AddNew and GetInfoData copy it with no NULL test,
    ''' so a NULL amount goes through GetDouble as it is.
    ''' </summary>
    Public Overridable Property Valor_lf As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_lf, ColumnNames.Valor_lf))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_lf, ColumnNames.Valor_lf), Value)
        End Set
    End Property

    ''' <summary>
    ''' The setter passes the string on without checking it against the 8 characters the parameter
    ''' declares.
    ''' </summary>
    Public Overridable Property Usr_lf As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Usr_lf, ColumnNames.Usr_lf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Usr_lf, ColumnNames.Usr_lf), Value)
        End Set
    End Property

    ''' <summary>
    ''' No length check against the 25 characters declared for Conta_lf; ContaCPartida_lf has the
    ''' same declared size.
    ''' </summary>
    Public Overridable Property Conta_lf As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Conta_lf, ColumnNames.Conta_lf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Conta_lf, ColumnNames.Conta_lf), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nothing here limits the string to the single character the parameter declares.
    ''' </summary>
    Public Overridable Property Acao_lf As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Acao_lf, ColumnNames.Acao_lf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Acao_lf, ColumnNames.Acao_lf), Value)
        End Set
    End Property

    ''' <summary>
    ''' No length check against the 500 characters declared for Obs_lf.
    ''' </summary>
    Public Overridable Property Obs_lf As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obs_lf, ColumnNames.Obs_lf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obs_lf, ColumnNames.Obs_lf), Value)
        End Set
    End Property

    ''' <summary>
    ''' No length check against the 50 characters declared for Doc_lf.
    ''' </summary>
    Public Overridable Property Doc_lf As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Doc_lf, ColumnNames.Doc_lf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Doc_lf, ColumnNames.Doc_lf), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte range is 0 to 255, the same as the TinyInt column.
    ''' </summary>
    Public Overridable Property Tipo_lf As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_lf, ColumnNames.Tipo_lf))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_lf, ColumnNames.Tipo_lf), Value)
        End Set
    End Property

    ''' <summary>
    ''' No length check against the 5 characters declared for Obra_lf.
    ''' </summary>
    Public Overridable Property Obra_lf As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_lf, ColumnNames.Obra_lf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_lf, ColumnNames.Obra_lf), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime like Data_lf; unlike DataCad_lf, no value of it is rejected by validation, and
    ''' AddNew keeps it NULL when the info holds NULL.
    ''' </summary>
    Public Overridable Property MesFisc_lf As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.MesFisc_lf, ColumnNames.MesFisc_lf))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.MesFisc_lf, ColumnNames.MesFisc_lf), Value)
        End Set
    End Property

    ''' <summary>
    ''' No length check against the 50 characters declared for NumCheque_lf.
    ''' </summary>
    Public Overridable Property NumCheque_lf As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.NumCheque_lf, ColumnNames.NumCheque_lf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.NumCheque_lf, ColumnNames.NumCheque_lf), Value)
        End Set
    End Property

    ''' <summary>
    ''' No length check against the 2 characters declared for TipoProc_lf.
    ''' </summary>
    Public Overridable Property TipoProc_lf As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.TipoProc_lf, ColumnNames.TipoProc_lf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.TipoProc_lf, ColumnNames.TipoProc_lf), Value)
        End Set
    End Property

    ''' <summary>
    ''' Reached through ColumnNames.CategMovFin_Lf, the capital-L spelling; no length check against
    ''' the 5 declared characters.
    ''' </summary>
    Public Overridable Property CategMovFin_Lf As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CategMovFin_Lf, ColumnNames.CategMovFin_Lf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CategMovFin_Lf, ColumnNames.CategMovFin_Lf), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double like Valor_lf, but AddNew and GetInfoData treat NumSeq_lf as nullable, while Valor_lf
    ''' is copied directly.
    ''' </summary>
    Public Overridable Property NumSeq_lf As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.NumSeq_lf, ColumnNames.NumSeq_lf))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.NumSeq_lf, ColumnNames.NumSeq_lf), Value)
        End Set
    End Property

    ''' <summary>
    ''' No length check against the 150 characters declared for IDLanc_lf.
    ''' </summary>
    Public Overridable Property IDLanc_lf As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.IDLanc_lf, ColumnNames.IDLanc_lf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.IDLanc_lf, ColumnNames.IDLanc_lf), Value)
        End Set
    End Property

    ''' <summary>
    ''' No length check against the 25 characters declared for ContaCPartida_lf, the same size as
    ''' Conta_lf.
    ''' </summary>
    Public Overridable Property ContaCPartida_lf As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ContaCPartida_lf, ColumnNames.ContaCPartida_lf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ContaCPartida_lf, ColumnNames.ContaCPartida_lf), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short; AddNew and GetInfoData copy it with no NULL test, as they do NumMsc_lf and the two
    ''' key columns.
    ''' </summary>
    Public Overridable Property Ano_lf As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Ano_lf, ColumnNames.Ano_lf))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.Ano_lf, ColumnNames.Ano_lf), Value)
        End Set
    End Property

    ''' <summary>
    ''' No length check against the 500 characters declared for Historico_lf.
    ''' </summary>
    Public Overridable Property Historico_lf As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Historico_lf, ColumnNames.Historico_lf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Historico_lf, ColumnNames.Historico_lf), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short, so any value assigned must lie between -32,768 and 32,767; copied with no NULL test
    ''' by AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property NumMsc_lf As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.NumMsc_lf, ColumnNames.NumMsc_lf))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.NumMsc_lf, ColumnNames.NumMsc_lf), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short like Empresa_lf, but not a key column, and it keeps NULL through AddNew and
    ''' GetInfoData.
    ''' </summary>
    Public Overridable Property EmpresaInvestida_lf As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaInvestida_lf, ColumnNames.EmpresaInvestida_lf))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaInvestida_lf, ColumnNames.EmpresaInvestida_lf), Value)
        End Set
    End Property

    ''' <summary>
    ''' The only column ValidaDadosNotNull inspects; a value equal to its midnight constant in an
    ''' info object stops AddNew, Insert and Alter before any write.
    ''' </summary>
    Public Overridable Property DataCad_lf As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_lf, ColumnNames.DataCad_lf))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_lf, ColumnNames.DataCad_lf), Value)
        End Set
    End Property


    ''' <summary>
    ''' String form of Num_lf. A NULL column reads as String.Empty, and assigning String.Empty
    ''' stores NULL instead of a value. In VB a Nothing string compares equal to String.Empty,
    ''' so assigning Nothing also stores NULL. Any other text is converted and goes through the
    ''' typed Num_lf setter. The same rules hold for every s_ property below.
    ''' </summary>
    Public Overridable Property s_Num_lf As String
        Get
            ' The NULL check comes first, so this getter never calls the typed read helper on
            ' a NULL column.
            If MyBase.IsColumnNull(ColumnNames.Num_lf) Then
                Return String.Empty
            Else
                ' The read converts the field with GetLongAsString instead of going through the
                ' Num_lf property, while the setter below assigns through Me.Num_lf; a subclass
                ' override of Num_lf therefore sees writes but not reads. The same split holds for
                ' every s_ property.
                Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.Num_lf, ColumnNames.Num_lf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Num_lf)
            Else
                ' Assigning through Me.Num_lf means the Overridable property, and any override of
                ' it, runs for every non-empty string written here.
                Me.Num_lf = MyBase.SetLongAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Example: assigning "12" stores 12 in Empresa_lf, and assigning "" sets the column to
    ''' NULL.
    ''' </summary>
    Public Overridable Property s_Empresa_lf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_lf) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_lf, ColumnNames.Empresa_lf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_lf)
            Else
                Me.Empresa_lf = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text goes through GetDateTimeAsString on read and SetDateTimeAsString on write, so the date
    ''' format is decided by those base helpers, not here.
    ''' </summary>
    Public Overridable Property s_Data_lf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Data_lf) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Data_lf, ColumnNames.Data_lf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Data_lf)
            Else
                Me.Data_lf = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Both directions use the Double helpers; how a string such as "12.5" is parsed, including the
    ''' decimal separator, is left to SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_Valor_lf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Valor_lf) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_lf, ColumnNames.Valor_lf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Valor_lf)
            Else
                Me.Valor_lf = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For text columns, a stored empty string is not NULL, so it is read through
    ''' GetStringAsString. Writing String.Empty back then stores NULL, so an empty string does
    ''' not survive a round trip through this property.
    ''' </summary>
    Public Overridable Property s_Usr_lf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Usr_lf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Usr_lf, ColumnNames.Usr_lf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Usr_lf)
            Else
                Me.Usr_lf = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Conta_lf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Conta_lf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Conta_lf, ColumnNames.Conta_lf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Conta_lf)
            Else
                Me.Conta_lf = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text is passed on without checking it against the one character declared for
    ''' Acao_lf.
    ''' </summary>
    Public Overridable Property s_Acao_lf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Acao_lf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Acao_lf, ColumnNames.Acao_lf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Acao_lf)
            Else
                Me.Acao_lf = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obs_lf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obs_lf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obs_lf, ColumnNames.Obs_lf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Obs_lf)
            Else
                Me.Obs_lf = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Doc_lf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Doc_lf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Doc_lf, ColumnNames.Doc_lf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Doc_lf)
            Else
                Me.Doc_lf = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only values from 0 to 255 fit the Byte property behind this one.
    ''' </summary>
    Public Overridable Property s_Tipo_lf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_lf) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_lf, ColumnNames.Tipo_lf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_lf)
            Else
                Me.Tipo_lf = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_lf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_lf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_lf, ColumnNames.Obra_lf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Obra_lf)
            Else
                Me.Obra_lf = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same DateTime helper pair as s_Data_lf; "" clears MesFisc_lf to NULL, which AddNew and
    ''' GetInfoData then preserve as NULL.
    ''' </summary>
    Public Overridable Property s_MesFisc_lf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.MesFisc_lf) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.MesFisc_lf, ColumnNames.MesFisc_lf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.MesFisc_lf)
            Else
                Me.MesFisc_lf = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCheque_lf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCheque_lf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NumCheque_lf, ColumnNames.NumCheque_lf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumCheque_lf)
            Else
                Me.NumCheque_lf = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoProc_lf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoProc_lf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoProc_lf, ColumnNames.TipoProc_lf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.TipoProc_lf)
            Else
                Me.TipoProc_lf = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Every lookup here uses ColumnNames.CategMovFin_Lf, so the NULL test and the field read name
    ''' the same capital-L column.
    ''' </summary>
    Public Overridable Property s_CategMovFin_Lf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CategMovFin_Lf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CategMovFin_Lf, ColumnNames.CategMovFin_Lf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CategMovFin_Lf)
            Else
                Me.CategMovFin_Lf = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Double helpers as s_Valor_lf, but "" stores NULL in a column that AddNew and
    ''' GetInfoData also treat as nullable.
    ''' </summary>
    Public Overridable Property s_NumSeq_lf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumSeq_lf) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.NumSeq_lf, ColumnNames.NumSeq_lf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumSeq_lf)
            Else
                Me.NumSeq_lf = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_IDLanc_lf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.IDLanc_lf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.IDLanc_lf, ColumnNames.IDLanc_lf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.IDLanc_lf)
            Else
                Me.IDLanc_lf = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ContaCPartida_lf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ContaCPartida_lf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ContaCPartida_lf, ColumnNames.ContaCPartida_lf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.ContaCPartida_lf)
            Else
                Me.ContaCPartida_lf = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Converted text must fit the Short property behind it, -32,768 to 32,767.
    ''' </summary>
    Public Overridable Property s_Ano_lf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Ano_lf) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Ano_lf, ColumnNames.Ano_lf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Ano_lf)
            Else
                Me.Ano_lf = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Historico_lf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Historico_lf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Historico_lf, ColumnNames.Historico_lf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Historico_lf)
            Else
                Me.Historico_lf = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Converted text must fit the Short property NumMsc_lf, -32,768 to 32,767.
    ''' </summary>
    Public Overridable Property s_NumMsc_lf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumMsc_lf) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumMsc_lf, ColumnNames.NumMsc_lf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumMsc_lf)
            Else
                Me.NumMsc_lf = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Converted text must fit a Short; "" stores NULL, which AddNew and GetInfoData carry through
    ''' for this column.
    ''' </summary>
    Public Overridable Property s_EmpresaInvestida_lf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.EmpresaInvestida_lf) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaInvestida_lf, ColumnNames.EmpresaInvestida_lf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.EmpresaInvestida_lf)
            Else
                Me.EmpresaInvestida_lf = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning "" sets DataCad_lf to NULL with no validation; the midnight check runs only on
    ''' info objects passed to AddNew, Insert or Alter.
    ''' </summary>
    Public Overridable Property s_DataCad_lf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_lf) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_lf, ColumnNames.DataCad_lf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_lf)
            Else
                Me.DataCad_lf = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Builds an INSERT that covers every column. The column list and the placeholders both
    ''' come from the parameters CreateParameters appends. The nth "?" therefore binds to the
    ''' nth parameter, and reordering CreateParameters reorders both together.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        ' Tratamento para compatibilizar Inserts SQL x Oracle
        Dim cmd As Command = New Command()

        ' strParams collects the column list and strValues the placeholders; each loop pass adds
        ' one entry to both, so their counts match.
        Dim strParams As New StringBuilder
        Dim strValues As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Must run before the loop, which reads cmd.Parameters to build both lists.
        CreateParameters(cmd)

        For Each param As Parameter In cmd.Parameters
            ' Removing "@" turns each parameter name into a bracketed column name; for
            ' example, "@Num_lf" becomes "[Num_lf],".
            strParams.Append("[" & param.Name.Replace("@", "") & "],")
            ' One positional marker per parameter; ADO binds ? markers by position, not by name.
            strValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. With all 23 columns the result is
        ' "[Num_lf],[Empresa_lf],...,[DataCad_lf]" with 23 placeholders "?,?,...,?". With no
        ' parameters the length would be -1 and ToString would throw
        ' ArgumentOutOfRangeException, so CreateParameters must append at least one.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strParams.ToString(0, strParams.Length - 1), strValues.ToString(0, strValues.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' The statement text is derived from cmd.Parameters, so CreateParameters has to run before
    ''' GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Cria os parametros do command usando os campos da tabela
        CreateParameters(cmd)

        ' GetSQLUpdate receives the 23 parameters CreateParameters appended; the UPDATE text is
        ' produced by the base from that collection.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Binds only the two key columns. The statement removes the row that matches both.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Parametros da chave primaria
        cmd.Parameters.Append(Parameters.Num_lf)
        cmd.Parameters.Append(Parameters.Empresa_lf)

        ' The declaration prefix is built from the command's parameters, so both keys must be
        ' appended first. The DELETE text is added after the prefix. Num_lf comes before
        ' Empresa_lf, as in LoadByPrimaryKey.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' Monta where de acordo com a chave primaria
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Appends one parameter per column. GetInsertCommand pairs the nth placeholder with the
    ''' nth parameter appended here, so this list must stay complete.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        ' Cria os parametros do command usando os campos da tabela
        cmd.Parameters.Append(Parameters.Num_lf)
        ' Second, after Num_lf: [Empresa_lf] and the second ? of the INSERT, so the two key
        ' columns lead the list.
        cmd.Parameters.Append(Parameters.Empresa_lf)
        ' Third: [Data_lf], bound as DateTime to the third ?.
        cmd.Parameters.Append(Parameters.Data_lf)
        ' Fourth: [Valor_lf], the first adDouble declaration, bound to the fourth ?.
        cmd.Parameters.Append(Parameters.Valor_lf)
        ' Fifth: [Usr_lf], VarChar(8), bound to the fifth ?.
        cmd.Parameters.Append(Parameters.Usr_lf)
        ' Sixth: [Conta_lf], VarChar(25), bound to the sixth ?.
        cmd.Parameters.Append(Parameters.Conta_lf)
        ' Seventh: [Acao_lf], VarChar(1), bound to the seventh ?.
        cmd.Parameters.Append(Parameters.Acao_lf)
        ' Eighth: [Obs_lf], VarChar(500), bound to the eighth ?.
        cmd.Parameters.Append(Parameters.Obs_lf)
        ' Ninth: [Doc_lf], VarChar(50), bound to the ninth ?.
        cmd.Parameters.Append(Parameters.Doc_lf)
        ' Tenth: [Tipo_lf], TinyInt, bound to the tenth ?.
        cmd.Parameters.Append(Parameters.Tipo_lf)
        ' Eleventh: [Obra_lf], VarChar(5), bound to the eleventh ?.
        cmd.Parameters.Append(Parameters.Obra_lf)
        ' Twelfth: [MesFisc_lf], DateTime, bound to the twelfth ?.
        cmd.Parameters.Append(Parameters.MesFisc_lf)
        ' Thirteenth: [NumCheque_lf], VarChar(50), bound to the thirteenth ?.
        cmd.Parameters.Append(Parameters.NumCheque_lf)
        ' Fourteenth: [TipoProc_lf], VarChar(2), bound to the fourteenth ?.
        cmd.Parameters.Append(Parameters.TipoProc_lf)
        ' Fifteenth: [CategMovFin_Lf] with its capital L, bound to the fifteenth ?.
        cmd.Parameters.Append(Parameters.CategMovFin_Lf)
        ' Sixteenth: [NumSeq_lf], the second adDouble declaration, bound to the sixteenth ?.
        cmd.Parameters.Append(Parameters.NumSeq_lf)
        ' Seventeenth: [IDLanc_lf], VarChar(150), bound to the seventeenth ?.
        cmd.Parameters.Append(Parameters.IDLanc_lf)
        ' Eighteenth: [ContaCPartida_lf], VarChar(25), bound to the eighteenth ?.
        cmd.Parameters.Append(Parameters.ContaCPartida_lf)
        ' Nineteenth: [Ano_lf], SmallInt, bound to the nineteenth ?.
        cmd.Parameters.Append(Parameters.Ano_lf)
        ' Twentieth: [Historico_lf], VarChar(500), bound to the twentieth ?.
        cmd.Parameters.Append(Parameters.Historico_lf)
        ' Twenty-first: [NumMsc_lf], SmallInt, bound to the twenty-first ?.
        cmd.Parameters.Append(Parameters.NumMsc_lf)
        ' Twenty-second: [EmpresaInvestida_lf], SmallInt, bound to the twenty-second ?.
        cmd.Parameters.Append(Parameters.EmpresaInvestida_lf)
        ' Twenty-third and last: the INSERT therefore lists 23 columns and 23 markers, ending with
        ' [DataCad_lf] and its ?.
        cmd.Parameters.Append(Parameters.DataCad_lf)
    End Sub

    ''' <summary>
    ''' Composite key: Empresa_lf and Num_lf together identify a row, so the same Num_lf may
    ''' appear under different Empresa_lf values.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Literal names rather than ColumnNames constants, so a column rename has to be made here
        ' by hand. The order is Empresa_lf then Num_lf, the reverse of the binding order in
        ' LoadByPrimaryKey and GetDeleteCommand.
        Return New String() {"Empresa_lf", "Num_lf"}
    End Function

#Region "Custom Do Not Delete"

    ''' <summary>
    ''' Posiciona o cursor na linha de indice informado.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' Moves the cursor by stepping forward from the first row, so the cost grows with
        ' Index. An Index at or past RowCount steps RowCount - 1 times and leaves the cursor
        ' on the last row. Example: with 5 rows, Index 2 rewinds and moves twice, landing on
        ' the third row; Index 7 moves four times.
        If Index >= Me.RowCount Then
            Me.Rewind()
            Dim x As Integer
            ' The loop runs RowCount - 1 times. With RowCount 0 any Index from 0 up lands here,
            ' the bound is -2, and the body never runs, leaving only the Rewind.
            For x = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            ' Zero and negative indexes both stop on the first row.
            If Index <= 0 Then
                Me.Rewind()
                Return
            Else
                Me.Rewind()
                Dim item As Integer
                For item = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Proxy para construção das Joins
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' Created and registered with the query on first access only. Later calls return
            ' the same proxy, so joins added through it build up on that query.
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy
                Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

    ''' <summary>
    ''' Chamada do método que valida se os campos obrigatórios da tabela possuem valor.
    ''' </summary>
    ''' <param name="objLancFiscalInfo"></param>
    Private Sub ValidaDados(ByVal objLancFiscalInfo As LancFiscalInfo)
        ' Throw with no argument rethrows the original exception with its stack trace intact,
        ' so this wrapper does not change what callers receive.
        Try
            Me.ValidaDadosNotNull(objLancFiscalInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_lf As Int16, ByVal Num_lf As Int64)

    End Sub

    ''' <summary>
    ''' Realiza a validação dos dados
    ''' </summary>
    ''' <param name="objLancFiscalInfo"></param>
    Private Sub ValidaDadosNotNull(ByVal objLancFiscalInfo As LancFiscalInfo)
        ' Names of failing fields are collected as a comma-separated list with a trailing
        ' comma, for example "DataCad_lf,". The list is passed to ExceptionValoresInvalidos in
        ' a single throw.
        Dim nomeCampos As String = ""

        Try
            ' DataCad_lf is the only field checked. A value equal to this midnight date
            ' constant counts as missing.
            If objLancFiscalInfo.DataCad_lf = CDate("#12:00:00 AM#") Then
                nomeCampos += "DataCad_lf,"
            End If

            If nomeCampos <> "" Then
                ' Thrown only when at least one name was collected. An empty list means the
                ' data passed.
                Throw New ExceptionValoresInvalidos(String.Empty, nomeCampos)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Inclui uma nova linha na entidade LancFiscal
    ''' </summary>
    ''' <param name="objLancFiscalInfo">The value of the Info objLancFiscalInfo</param>
    Public Overloads Sub AddNew(ByVal objLancFiscalInfo As LancFiscalInfo)
        ' Validation runs first, so an invalid info leaves the entity untouched. The target
        ' row is then either an existing row with the same key or a new one, and every column
        ' is copied from the info.
        Try
            ' Valida informações de acordo com DDL da tabela obtido em tempo de Build
            Me.ValidaDados(objLancFiscalInfo)

            ' FindByPrimaryKey is tried only when rows are loaded. An empty entity always gets
            ' a new row.
            If (Me.RowCount) <> 0 Then
                Me.FindByPrimaryKey(objLancFiscalInfo)
                ' EOF means no row has this key, so a new row is added. On a match the cursor
                ' stays on that row, and it is overwritten in place rather than duplicated.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' These columns are copied without a NULL check: Num_lf, Empresa_lf, Valor_lf,
            ' Tipo_lf, Ano_lf, NumMsc_lf and DataCad_lf. For all other columns, NULL in the
            ' info sets the entity column to NULL.
            Me.Num_lf = objLancFiscalInfo.Num_lf
            ' On a row found by the lookup above, this rewrites the key columns along with every
            ' other column.
            Me.Empresa_lf = objLancFiscalInfo.Empresa_lf
            ' The column name comes from the info's ColumnNames and is handed to this entity's
            ' SetColumnNull, so the info class must spell each column exactly as this class does.
            If objLancFiscalInfo.IsColumnNull(objLancFiscalInfo.ColumnNames.Data_lf) Then
                Me.SetColumnNull(objLancFiscalInfo.ColumnNames.Data_lf)
            Else
                Me.Data_lf = objLancFiscalInfo.Data_lf
            End If
            ' Copied with no NULL test; whatever the info's Valor_lf getter returns for a NULL is
            ' stored as a value.
            Me.Valor_lf = objLancFiscalInfo.Valor_lf
            If objLancFiscalInfo.IsColumnNull(objLancFiscalInfo.ColumnNames.Usr_lf) Then
                Me.SetColumnNull(objLancFiscalInfo.ColumnNames.Usr_lf)
            Else
                Me.Usr_lf = objLancFiscalInfo.Usr_lf
            End If
            If objLancFiscalInfo.IsColumnNull(objLancFiscalInfo.ColumnNames.Conta_lf) Then
                Me.SetColumnNull(objLancFiscalInfo.ColumnNames.Conta_lf)
            Else
                Me.Conta_lf = objLancFiscalInfo.Conta_lf
            End If
            If objLancFiscalInfo.IsColumnNull(objLancFiscalInfo.ColumnNames.Acao_lf) Then
                Me.SetColumnNull(objLancFiscalInfo.ColumnNames.Acao_lf)
            Else
                Me.Acao_lf = objLancFiscalInfo.Acao_lf
            End If
            If objLancFiscalInfo.IsColumnNull(objLancFiscalInfo.ColumnNames.Obs_lf) Then
                Me.SetColumnNull(objLancFiscalInfo.ColumnNames.Obs_lf)
            Else
                Me.Obs_lf = objLancFiscalInfo.Obs_lf
            End If
            If objLancFiscalInfo.IsColumnNull(objLancFiscalInfo.ColumnNames.Doc_lf) Then
                Me.SetColumnNull(objLancFiscalInfo.ColumnNames.Doc_lf)
            Else
                Me.Doc_lf = objLancFiscalInfo.Doc_lf
            End If
            ' Direct copy like Valor_lf; the Byte value from the info is stored as it is.
            Me.Tipo_lf = objLancFiscalInfo.Tipo_lf
            If objLancFiscalInfo.IsColumnNull(objLancFiscalInfo.ColumnNames.Obra_lf) Then
                Me.SetColumnNull(objLancFiscalInfo.ColumnNames.Obra_lf)
            Else
                Me.Obra_lf = objLancFiscalInfo.Obra_lf
            End If
            ' Unlike DataCad_lf, MesFisc_lf may arrive NULL and stays NULL; only DataCad_lf is
            ' validated before this copy.
            If objLancFiscalInfo.IsColumnNull(objLancFiscalInfo.ColumnNames.MesFisc_lf) Then
                Me.SetColumnNull(objLancFiscalInfo.ColumnNames.MesFisc_lf)
            Else
                Me.MesFisc_lf = objLancFiscalInfo.MesFisc_lf
            End If
            If objLancFiscalInfo.IsColumnNull(objLancFiscalInfo.ColumnNames.NumCheque_lf) Then
                Me.SetColumnNull(objLancFiscalInfo.ColumnNames.NumCheque_lf)
            Else
                Me.NumCheque_lf = objLancFiscalInfo.NumCheque_lf
            End If
            If objLancFiscalInfo.IsColumnNull(objLancFiscalInfo.ColumnNames.TipoProc_lf) Then
                Me.SetColumnNull(objLancFiscalInfo.ColumnNames.TipoProc_lf)
            Else
                Me.TipoProc_lf = objLancFiscalInfo.TipoProc_lf
            End If
            If objLancFiscalInfo.IsColumnNull(objLancFiscalInfo.ColumnNames.CategMovFin_Lf) Then
                Me.SetColumnNull(objLancFiscalInfo.ColumnNames.CategMovFin_Lf)
            Else
                Me.CategMovFin_Lf = objLancFiscalInfo.CategMovFin_Lf
            End If
            ' Unlike Valor_lf, the other Double column, NumSeq_lf keeps NULL from the info.
            If objLancFiscalInfo.IsColumnNull(objLancFiscalInfo.ColumnNames.NumSeq_lf) Then
                Me.SetColumnNull(objLancFiscalInfo.ColumnNames.NumSeq_lf)
            Else
                Me.NumSeq_lf = objLancFiscalInfo.NumSeq_lf
            End If
            If objLancFiscalInfo.IsColumnNull(objLancFiscalInfo.ColumnNames.IDLanc_lf) Then
                Me.SetColumnNull(objLancFiscalInfo.ColumnNames.IDLanc_lf)
            Else
                Me.IDLanc_lf = objLancFiscalInfo.IDLanc_lf
            End If
            If objLancFiscalInfo.IsColumnNull(objLancFiscalInfo.ColumnNames.ContaCPartida_lf) Then
                Me.SetColumnNull(objLancFiscalInfo.ColumnNames.ContaCPartida_lf)
            Else
                Me.ContaCPartida_lf = objLancFiscalInfo.ContaCPartida_lf
            End If
            ' Direct copy; a NULL Ano_lf in the info is stored as whatever its getter returns.
            Me.Ano_lf = objLancFiscalInfo.Ano_lf
            If objLancFiscalInfo.IsColumnNull(objLancFiscalInfo.ColumnNames.Historico_lf) Then
                Me.SetColumnNull(objLancFiscalInfo.ColumnNames.Historico_lf)
            Else
                Me.Historico_lf = objLancFiscalInfo.Historico_lf
            End If
            ' Direct copy, like Ano_lf.
            Me.NumMsc_lf = objLancFiscalInfo.NumMsc_lf
            ' Unlike the other non-key SmallInt columns, Ano_lf and NumMsc_lf, this one keeps NULL
            ' from the info.
            If objLancFiscalInfo.IsColumnNull(objLancFiscalInfo.ColumnNames.EmpresaInvestida_lf) Then
                Me.SetColumnNull(objLancFiscalInfo.ColumnNames.EmpresaInvestida_lf)
            Else
                Me.EmpresaInvestida_lf = objLancFiscalInfo.EmpresaInvestida_lf
            End If
            ' Copied without a NULL check, after ValidaDados has already rejected the midnight
            ' value for this field.
            Me.DataCad_lf = objLancFiscalInfo.DataCad_lf

        Catch ex As Exception
            ' The rethrow does not undo anything: columns set before a failing assignment stay set
            ' on the current row.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Inclui uma nova linha na entidade LancFiscal
    ''' </summary>
    ''' <param name="objLancFiscalInfo">The value of the Info objLancFiscalInfo</param>
    Public Sub Insert(ByVal objLancFiscalInfo As LancFiscalInfo)
        ' Validates, then passes the info to the base insert. Unlike AddNew, it does not look
        ' for or position on an existing row with the same key.
        Try
            ' Valida informações de acordo com DDL da tabela obtido em tempo de Build
            Me.ValidaDados(objLancFiscalInfo)
            ' A validation failure throws before this line, so the base insert never receives an
            ' info whose DataCad_lf equals the midnight constant.
            MyBase.Insert(objLancFiscalInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera uma linha na entidade LancFiscal
    ''' </summary>
    ''' <param name="objLancFiscalInfo">The value of the Info objLancFiscalInfo</param>
    Public Sub Alter(ByVal objLancFiscalInfo As LancFiscalInfo)
        ' Same validation as Insert. A DataCad_lf equal to the midnight constant stops the
        ' update before the base call.
        Try
            Me.ValidaDados(objLancFiscalInfo)
            MyBase.Alter(objLancFiscalInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deleta uma linha na entidade LancFiscal usando os valores da PrimaryKey para encontrar o registro para deletar.
    ''' </summary>
    ''' <param name="Empresa_lf">Sem descrição disponível</param>
    ''' <param name="Num_lf">Sem descrição disponível</param>
    Public Sub Delete(ByVal Empresa_lf As Int16, ByVal Num_lf As Int64)

        ' Arguments arrive as Empresa_lf then Num_lf, the order of LoadByPrimaryKey and
        ' GetPrimaryKeyFields; only the bound parameter lists put Num_lf first.
        Try
            ' Validações
            Me.ValidaDELETE(Empresa_lf, Num_lf)

            ' Monta PrimaryKey
            Dim objKey As LancFiscalInfo = New LancFiscalInfo
            ' Only the two key fields are set here. All other fields keep the defaults of a
            ' new LancFiscalInfo.
            objKey.Num_lf = Num_lf
            objKey.Empresa_lf = Empresa_lf

            ' Calls the info overload, which deletes in the database and then removes the row from
            ' the loaded rows if it is there.
            Me.Delete(objKey)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deleta uma linha na entidade LancFiscal
    ''' </summary>
    ''' <param name="objLancFiscalInfo">The value of the Info objLancFiscalInfo</param>
    Public Sub Delete(ByVal objLancFiscalInfo As LancFiscalInfo)
        Dim start As New LancFiscal

        Try
            Me.ValidaDELETE(objLancFiscalInfo.Empresa_lf, objLancFiscalInfo.Num_lf)

            ' The base delete runs before the loaded rows are touched. If it throws, the
            ' cursor and loaded rows are left as they were.
            MyBase.Delete(objLancFiscalInfo)

            ' Ajusta posicionamento do cursor
            If Me.RowCount <> 0 Then
                ' Armazena a posição
                Me.ArmazenarPosicaoEFiltro()

                ' Acha o Objeto que se deseja Excluir e exclui
                Dim objLancFiscalInfoKey As New LancFiscalInfo
                ' Only the key fields are copied for the lookup.
                objLancFiscalInfoKey.Num_lf = objLancFiscalInfo.Num_lf
                objLancFiscalInfoKey.Empresa_lf = objLancFiscalInfo.Empresa_lf
                ' Only the key fields of the object passed here carry the caller's values; its
                ' other fields hold constructor defaults.
                Me.FindByPrimaryKey(objLancFiscalInfoKey)

                ' EOF after the lookup means the row was not loaded. Nothing is removed in
                ' memory, but the position and filter are still restored. Otherwise the
                ' current row is removed, and its change is accepted for that row only.
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits the deletion to the row under the cursor, the one the
                    ' lookup just found.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Reposiciona e restaura o filtro do cursor
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. If there is no current row (BOF or EOF),
    ''' the info comes back with the defaults of its constructor.
    ''' </summary>
    Public Function GetInfoData() As LancFiscalInfo

        ' The function name serves as the return variable, so every assignment below writes into
        ' the object returned at the end.
        GetInfoData = New LancFiscalInfo()

        ' Fields are read only when there is a current row, that is, when neither BOF nor
        ' EOF holds.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' The key, Valor_lf, Tipo_lf, Ano_lf, NumMsc_lf and DataCad_lf are read without a
            ' NULL check, matching the direct copies in AddNew.
            GetInfoData.Num_lf = Me.Num_lf
            GetInfoData.Empresa_lf = Me.Empresa_lf
            ' For a NULL column the info field keeps its default.
            If Not Me.IsColumnNull("Data_lf") Then
                GetInfoData.Data_lf = Me.Data_lf
            End If
            ' Read with no NULL test, matching the direct copy in AddNew.
            GetInfoData.Valor_lf = Me.Valor_lf
            If Not Me.IsColumnNull("Usr_lf") Then
                GetInfoData.Usr_lf = Me.Usr_lf
            End If
            If Not Me.IsColumnNull("Conta_lf") Then
                GetInfoData.Conta_lf = Me.Conta_lf
            End If
            If Not Me.IsColumnNull("Acao_lf") Then
                GetInfoData.Acao_lf = Me.Acao_lf
            End If
            If Not Me.IsColumnNull("Obs_lf") Then
                GetInfoData.Obs_lf = Me.Obs_lf
            End If
            If Not Me.IsColumnNull("Doc_lf") Then
                GetInfoData.Doc_lf = Me.Doc_lf
            End If
            ' Read with no NULL test; the Byte value passes straight to the info.
            GetInfoData.Tipo_lf = Me.Tipo_lf
            If Not Me.IsColumnNull("Obra_lf") Then
                GetInfoData.Obra_lf = Me.Obra_lf
            End If
            If Not Me.IsColumnNull("MesFisc_lf") Then
                GetInfoData.MesFisc_lf = Me.MesFisc_lf
            End If
            If Not Me.IsColumnNull("NumCheque_lf") Then
                GetInfoData.NumCheque_lf = Me.NumCheque_lf
            End If
            If Not Me.IsColumnNull("TipoProc_lf") Then
                GetInfoData.TipoProc_lf = Me.TipoProc_lf
            End If
            If Not Me.IsColumnNull("CategMovFin_Lf") Then
                GetInfoData.CategMovFin_Lf = Me.CategMovFin_Lf
            End If
            If Not Me.IsColumnNull("NumSeq_lf") Then
                GetInfoData.NumSeq_lf = Me.NumSeq_lf
            End If
            If Not Me.IsColumnNull("IDLanc_lf") Then
                GetInfoData.IDLanc_lf = Me.IDLanc_lf
            End If
            If Not Me.IsColumnNull("ContaCPartida_lf") Then
                GetInfoData.ContaCPartida_lf = Me.ContaCPartida_lf
            End If
            ' Ano_lf and NumMsc_lf are read with no NULL test, unlike EmpresaInvestida_lf, the
            ' third non-key SmallInt column.
            GetInfoData.Ano_lf = Me.Ano_lf
            If Not Me.IsColumnNull("Historico_lf") Then
                GetInfoData.Historico_lf = Me.Historico_lf
            End If
            GetInfoData.NumMsc_lf = Me.NumMsc_lf
            If Not Me.IsColumnNull("EmpresaInvestida_lf") Then
                GetInfoData.EmpresaInvestida_lf = Me.EmpresaInvestida_lf
            End If
            ' Read with no NULL test; if the value equals the midnight constant,
            ' ValidaDadosNotNull rejects this info when it is passed back to Insert, Alter or
            ' AddNew.
            GetInfoData.DataCad_lf = Me.DataCad_lf

        End If
    End Function
#End Region

End Class
