' Maps rows of one database table onto an ADO recordset held by the SqlClientEntity base class,
' and turns each table operation into SQL text plus positional parameters. Reads shown here enter
' through LoadAll or LoadByPrimaryKey. After that, the typed and s_ text properties read and write
' the current row through the Field slots in MyFields. Writes go the other way: CreateParameters
' fixes one ordered list of 24 parameters that both the INSERT and UPDATE builders use, while the
' DELETE builder takes only the six key parameters, in key order. The Where, Aggregate and Joins
' properties each create one helper per entity that adds conditions to the shared Query, and the
' reset methods must clear their caches and the Query together. The info-object methods validate
' required fields before touching the recordset or calling the base class, and GetInfoData copies
' the current row back into a new info object.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Base data-access class for the AcrescDesc_Proc table. A row is identified by six columns
''' together: Empresa_acd, Numero_acd, NumParc_acd, NumProc_acd, Obra_acd and Tipo_acd. It
''' provides typed and text column accessors, where, aggregate and join builders for ad hoc
''' queries, and validating wrappers around the base class AddNew, Insert, Alter and Delete. The
''' class is MustInherit, so callers work through a derived type.
''' </summary>
Public MustInherit Class _AcrescDesc_Proc
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds the Field slots used by every column accessor, one instance per entity.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' QuerySource names the table for LoadAll, LoadByPrimaryKey, the insert and delete
    ''' commands, and the where filters.
    ''' </summary>
    Public Sub New()
        ' The table name is stored without brackets. LoadAll appends it bare, while
        ' LoadByPrimaryKey, GetInsertCommand and GetDeleteCommand wrap it as [AcrescDesc_Proc].
        ' The where tear-offs use it as the table key for each condition they register.
        ' TearOffJoinParameter repeats the same text as a literal, so a change here has to be made
        ' there as well.
        Me.QuerySource = "AcrescDesc_Proc"
    End Sub

    ''' <summary>
    ''' This override only forwards to the base class. The AddNew overload that takes an info object
    ''' calls MyBase.AddNew directly rather than Me.AddNew, so logic added to this override would
    ''' not run on that path; it would run only when a caller invokes the parameterless AddNew.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Loads every row with no filter and no parameters.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' The statement built here is SELECT * FROM AcrescDesc_Proc, with no brackets, no WHERE
        ' and no parameter dictionary. The single-argument LoadFromSql overload is therefore used,
        ' and the Boolean it returns is passed straight back to the caller without further checks.
        Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource))
    End Function


    ''' <summary>
    ''' Loads a single row of via the primary key
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_acd As System.Int16, ByVal Numero_acd As System.Int32, ByVal NumParc_acd As System.Int16, ByVal NumProc_acd As System.Int32, ByVal Obra_acd As System.String, ByVal Tipo_acd As System.Byte) As Boolean

        ' The six key values go into the dictionary in the order Empresa, Numero, NumParc,
        ' NumProc, Obra, Tipo, which is the same order GetPrimaryKeyFields lists the key
        ' columns. The dictionary supplies both the text from CriaDeclaracaoParametros and the
        ' values passed to LoadFromSql.
        Dim listaParametros As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        Dim whereSql As String = ""
        ' A ListDictionary enumerates its entries in the order they were added, so the position of
        ' each Add decides which value lines up with which key column. Empresa_acd arrives as an
        ' Int16, the same type as its property and the SmallInt parameter it is keyed by.
        listaParametros.Add(_AcrescDesc_Proc.Parameters.Empresa_acd, Empresa_acd)
        ' Numero_acd is an Int32, matching the Int parameter used as its key.
        listaParametros.Add(_AcrescDesc_Proc.Parameters.Numero_acd, Numero_acd)
        ' NumParc_acd goes third here, ahead of NumProc_acd. CreateParameters uses the opposite
        ' order for these two columns, so this dictionary cannot be built by reusing that list; it
        ' has to follow GetPrimaryKeyFields.
        listaParametros.Add(_AcrescDesc_Proc.Parameters.NumParc_acd, NumParc_acd)
        ' NumProc_acd comes fourth, after NumParc_acd, which is its position in
        ' GetPrimaryKeyFields and GetDeleteCommand as well.
        listaParametros.Add(_AcrescDesc_Proc.Parameters.NumProc_acd, NumProc_acd)
        ' Obra_acd is the only text column in the key and the only key value that can be Nothing.
        ' This method does not test it; the Nothing check in ValidaDadosNotNull applies to the
        ' info-object paths AddNew, Insert and Alter, not to this load.
        listaParametros.Add(_AcrescDesc_Proc.Parameters.Obra_acd, Obra_acd)
        ' Tipo_acd arrives as a Byte, so its value is already within 0 to 255 when it is stored
        ' here, the same range as the TinyInt parameter it is keyed by.
        listaParametros.Add(_AcrescDesc_Proc.Parameters.Tipo_acd, Tipo_acd)
        ' The text from CriaDeclaracaoParametros comes first, and the SELECT is appended after
        ' it, so this call must run before the statement is added.
        Dim cmd As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        ' whereSql is still empty here, so the command text ends at "WHERE ". The key
        ' condition is appended only in the LoadFromSql call below. Calling GetWherePrimaryKey
        ' before this line would put the condition into the text twice.
        cmd = cmd + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereSql
        whereSql = MyBase.GetWherePrimaryKey()

        ' The final text is the CriaDeclaracaoParametros output, then the SELECT, then the
        ' base class key condition. It runs as plain text (adCmdText), with the dictionary
        ' supplying the six values.
        Return MyBase.LoadFromSql(cmd + whereSql, listaParametros, CommandTypeEnum.adCmdText)
    End Function

#Region "Public COMColumnNames - for COM Compatibility"
    ''' <summary>
    ''' Cache for ColumnNamesCOM. It is assigned only inside that method, on the first call, and is
    ''' never reset, so every later call on the same entity returns the same instance.
    ''' </summary>
    Private ap As AcrescDesc_ProcColumnNames

    ''' <summary>
    ''' Returns one cached AcrescDesc_ProcColumnNames per entity. ColumnNames is hidden from
    ''' COM, so COM callers get the same names through these read-only properties.
    ''' </summary>
    Public Function ColumnNamesCOM() As AcrescDesc_ProcColumnNames
        ' The object is built on the first call and reused afterwards. Because the class holds
        ' only read-only properties returning literals, sharing one instance is harmless to
        ' callers.
        If ap Is Nothing Then
            ap = New AcrescDesc_ProcColumnNames()
        End If

        Return ap
    End Function

    ''' <summary>
    ''' Each property value must stay identical to the matching ColumnNames constant.
    ''' </summary>
    <ComClass()> _
    Public Class AcrescDesc_ProcColumnNames

        ''' <summary>
        ''' A public parameterless constructor is what lets COM clients create a class marked
        ''' ComClass; without one the class could not be instantiated through COM.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Each property here returns its column name as a literal rather than reading the matching
        ''' ColumnNames constant. Renaming a column therefore means changing ColumnNames, this
        ''' class, the name in Parameters and, for key columns, the array in GetPrimaryKeyFields,
        ''' keeping all four identical.
        ''' </summary>
        Public ReadOnly Property Empresa_acd() As String
            Get
                Return "Empresa_acd"
            End Get
        End Property

        Public ReadOnly Property Numero_acd() As String
            Get
                Return "Numero_acd"
            End Get
        End Property

        ''' <summary>
        ''' NumProc_acd is listed before NumParc_acd here, as in ColumnNames and CreateParameters.
        ''' GetPrimaryKeyFields, LoadByPrimaryKey and GetDeleteCommand put NumParc_acd first, so
        ''' property order in this class says nothing about key order.
        ''' </summary>
        Public ReadOnly Property NumProc_acd() As String
            Get
                Return "NumProc_acd"
            End Get
        End Property

        Public ReadOnly Property NumParc_acd() As String
            Get
                Return "NumParc_acd"
            End Get
        End Property

        Public ReadOnly Property Obra_acd() As String
            Get
                Return "Obra_acd"
            End Get
        End Property

        Public ReadOnly Property Tipo_acd() As String
            Get
                Return "Tipo_acd"
            End Get
        End Property

        Public ReadOnly Property Modo_acd() As String
            Get
                Return "Modo_acd"
            End Get
        End Property

        Public ReadOnly Property Descricao_acd() As String
            Get
                Return "Descricao_acd"
            End Get
        End Property

        Public ReadOnly Property Valor_acd() As String
            Get
                Return "Valor_acd"
            End Get
        End Property

        Public ReadOnly Property Data_acd() As String
            Get
                Return "Data_acd"
            End Get
        End Property

        Public ReadOnly Property Cap_acd() As String
            Get
                Return "Cap_acd"
            End Get
        End Property

        Public ReadOnly Property NumProcFilho_Acd() As String
            Get
                Return "NumProcFilho_Acd"
            End Get
        End Property

        Public ReadOnly Property NumParcFilho_Acd() As String
            Get
                Return "NumParcFilho_Acd"
            End Get
        End Property

        Public ReadOnly Property ObraFilho_Acd() As String
            Get
                Return "ObraFilho_Acd"
            End Get
        End Property

        ''' <summary>
        ''' The capital A in UsrCAd_Acd is kept, matching the constant and the parameter name
        ''' exactly.
        ''' </summary>
        Public ReadOnly Property UsrCAd_Acd() As String
            Get
                Return "UsrCAd_Acd"
            End Get
        End Property

        Public ReadOnly Property ModoOrigem_Acd() As String
            Get
                Return "ModoOrigem_Acd"
            End Get
        End Property

        Public ReadOnly Property DAtaCad_Acd() As String
            Get
                Return "DAtaCad_Acd"
            End Get
        End Property

        Public ReadOnly Property Anexos_acd() As String
            Get
                Return "Anexos_acd"
            End Get
        End Property

        Public ReadOnly Property HistLanc_acd() As String
            Get
                Return "HistLanc_acd"
            End Get
        End Property

        Public ReadOnly Property TipoAcrescDesc_acd() As String
            Get
                Return "TipoAcrescDesc_acd"
            End Get
        End Property

        Public ReadOnly Property DescCompensacao_acd() As String
            Get
                Return "DescCompensacao_acd"
            End Get
        End Property

        Public ReadOnly Property NumDev_acd() As String
            Get
                Return "NumDev_acd"
            End Get
        End Property

        Public ReadOnly Property NumEdm_acd() As String
            Get
                Return "NumEdm_acd"
            End Get
        End Property

        Public ReadOnly Property CalcDesc_acd() As String
            Get
                Return "CalcDesc_acd"
            End Get
        End Property

    End Class

#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Column names as constants, used by the where, aggregate and join builders and by the
    ''' accessors. The mixed case of names such as UsrCAd_Acd and DAtaCad_Acd is kept exactly as
    ''' written here.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' The first six constants name the key columns. Their order here puts NumProc_acd before
        ''' NumParc_acd, while GetPrimaryKeyFields puts NumParc_acd first; code that relies on key
        ''' order must use that method, not this list.
        ''' </summary>
        Public Const Empresa_acd As String = "Empresa_acd"
        ''' <summary>
        ''' Each constant equals its parameter name with the "@" removed. TearOffJoinParameter looks
        ''' conditions up by the constant, while AddJoinCondition with no FromJoinClause derives the
        ''' key from the parameter name, and both must yield the same string to find each other's
        ''' conditions.
        ''' </summary>
        Public Const Numero_acd As String = "Numero_acd"
        Public Const NumProc_acd As String = "NumProc_acd"
        Public Const NumParc_acd As String = "NumParc_acd"
        ''' <summary>
        ''' Obra_acd is the key column typed as String and the only key column that
        ''' ValidaDadosNotNull checks.
        ''' </summary>
        Public Const Obra_acd As String = "Obra_acd"
        Public Const Tipo_acd As String = "Tipo_acd"
        ''' <summary>
        ''' From Modo_acd on, the constants name non-key columns. AddNew and GetInfoData null-check
        ''' most of them, the exceptions being UsrCAd_Acd, ModoOrigem_Acd, DAtaCad_Acd and
        ''' TipoAcrescDesc_acd, which are copied directly.
        ''' </summary>
        Public Const Modo_acd As String = "Modo_acd"
        Public Const Descricao_acd As String = "Descricao_acd"
        Public Const Valor_acd As String = "Valor_acd"
        Public Const Data_acd As String = "Data_acd"
        Public Const Cap_acd As String = "Cap_acd"
        Public Const NumProcFilho_Acd As String = "NumProcFilho_Acd"
        Public Const NumParcFilho_Acd As String = "NumParcFilho_Acd"
        Public Const ObraFilho_Acd As String = "ObraFilho_Acd"
        ''' <summary>
        ''' UsrCAd_Acd here and DAtaCad_Acd two lines below are the non-key columns that
        ''' ValidaDadosNotNull requires to be present on the info object.
        ''' </summary>
        Public Const UsrCAd_Acd As String = "UsrCAd_Acd"
        Public Const ModoOrigem_Acd As String = "ModoOrigem_Acd"
        Public Const DAtaCad_Acd As String = "DAtaCad_Acd"
        Public Const Anexos_acd As String = "Anexos_acd"
        Public Const HistLanc_acd As String = "HistLanc_acd"
        Public Const TipoAcrescDesc_acd As String = "TipoAcrescDesc_acd"
        Public Const DescCompensacao_acd As String = "DescCompensacao_acd"
        Public Const NumDev_acd As String = "NumDev_acd"
        Public Const NumEdm_acd As String = "NumEdm_acd"
        Public Const CalcDesc_acd As String = "CalcDesc_acd"
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Column filters for this table. Each named property adds an equality WhereParameter to
    ''' the entity's Query the first time it is read and returns that same object afterwards.
    ''' TearOff adds a new condition on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Only Query and QuerySource are read through the stored entity, so the clause works with
        ''' any BusinessEntity; the Where property passes the current _AcrescDesc_Proc instance.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use. It shares this clause's entity, so its conditions land in the
        ''' same Query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Only the tear-off object is cached. Each property read on it still builds and
                ' registers a new condition, so caching the tear-off does not reduce how many
                ' conditions reach the Query.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Every property read builds a new WhereParameter with Operand.Equal and registers it
        ''' with the query under QuerySource. Reading Empresa_acd twice therefore adds two
        ''' conditions on that column. Use this when one column needs more than one condition,
        ''' such as both ends of a range.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off keeps the whole clause and reaches the entity through the clause's
            ''' private _entity field, which a nested class is allowed to read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_acd() As WhereParameter
                Get
                    ' The condition joins the query as a side effect of this read, before the
                    ' caller sets its value or changes its operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_acd, Parameters.Empresa_acd, WhereParameter.Operand.Equal)
                    ' The condition is registered under QuerySource, the table name set in the
                    ' entity's constructor. A tear-off read whose result is then ignored still
                    ' leaves this condition in the Query until WhereClauseReset flushes it.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The reference returned is the one just passed to AddWhereParemeter, so the
                    ' caller configures the registered condition through it.
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numero_acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Numero_acd, Parameters.Numero_acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_acd, Parameters.NumProc_acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_acd() As WhereParameter
                Get
                    ' Like the other tear-offs, this one starts as Operand.Equal. For a range on
                    ' NumParc_acd, read the tear-off twice and set a different operand and value
                    ' on each returned parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_acd, Parameters.NumParc_acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_acd, Parameters.Obra_acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_acd, Parameters.Tipo_acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Modo_acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Modo_acd, Parameters.Modo_acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_acd, Parameters.Descricao_acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_acd, Parameters.Valor_acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_acd() As WhereParameter
                Get
                    ' Data_acd is a DateTime column. Reading Where.Data_acd and then
                    ' TearOff.Data_acd gives two separate conditions on the same column, one
                    ' remembered in _Data_acd_W and one not, and WhereClauseReset removes both
                    ' from the Query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_acd, Parameters.Data_acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_acd, Parameters.Cap_acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProcFilho_Acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProcFilho_Acd, Parameters.NumProcFilho_Acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcFilho_Acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcFilho_Acd, Parameters.NumParcFilho_Acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraFilho_Acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraFilho_Acd, Parameters.ObraFilho_Acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCAd_Acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCAd_Acd, Parameters.UsrCAd_Acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ModoOrigem_Acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ModoOrigem_Acd, Parameters.ModoOrigem_Acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DAtaCad_Acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DAtaCad_Acd, Parameters.DAtaCad_Acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_acd, Parameters.Anexos_acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLanc_acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.HistLanc_acd, Parameters.HistLanc_acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAcrescDesc_acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoAcrescDesc_acd, Parameters.TipoAcrescDesc_acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescCompensacao_acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescCompensacao_acd, Parameters.DescCompensacao_acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumDev_acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumDev_acd, Parameters.NumDev_acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEdm_acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEdm_acd, Parameters.NumEdm_acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CalcDesc_acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CalcDesc_acd, Parameters.CalcDesc_acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once in the constructor and never replaced, so every read on this tear-off
            ''' targets the same entity's Query.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The WhereParameter is cached after the first read. Repeated reads return the same
        ''' object and add nothing more to the query.
        ''' </summary>
        Public ReadOnly Property Empresa_acd() As WhereParameter
            Get
                ' Asking for Empresa_acd through TearOff and through this property gives two
                ' conditions on the column, and only the one from this property is remembered in
                ' _Empresa_acd_W.
                If _Empresa_acd_W Is Nothing Then
                    _Empresa_acd_W = Me.TearOff.Empresa_acd
                End If
                Return _Empresa_acd_W
            End Get
        End Property

        Public ReadOnly Property Numero_acd() As WhereParameter
            Get
                If _Numero_acd_W Is Nothing Then
                    _Numero_acd_W = Me.TearOff.Numero_acd
                End If
                Return _Numero_acd_W
            End Get
        End Property

        Public ReadOnly Property NumProc_acd() As WhereParameter
            Get
                If _NumProc_acd_W Is Nothing Then
                    _NumProc_acd_W = Me.TearOff.NumProc_acd
                End If
                Return _NumProc_acd_W
            End Get
        End Property

        Public ReadOnly Property NumParc_acd() As WhereParameter
            Get
                If _NumParc_acd_W Is Nothing Then
                    _NumParc_acd_W = Me.TearOff.NumParc_acd
                End If
                Return _NumParc_acd_W
            End Get
        End Property

        Public ReadOnly Property Obra_acd() As WhereParameter
            Get
                If _Obra_acd_W Is Nothing Then
                    _Obra_acd_W = Me.TearOff.Obra_acd
                End If
                Return _Obra_acd_W
            End Get
        End Property

        Public ReadOnly Property Tipo_acd() As WhereParameter
            Get
                If _Tipo_acd_W Is Nothing Then
                    _Tipo_acd_W = Me.TearOff.Tipo_acd
                End If
                Return _Tipo_acd_W
            End Get
        End Property

        Public ReadOnly Property Modo_acd() As WhereParameter
            Get
                If _Modo_acd_W Is Nothing Then
                    _Modo_acd_W = Me.TearOff.Modo_acd
                End If
                Return _Modo_acd_W
            End Get
        End Property

        Public ReadOnly Property Descricao_acd() As WhereParameter
            Get
                If _Descricao_acd_W Is Nothing Then
                    _Descricao_acd_W = Me.TearOff.Descricao_acd
                End If
                Return _Descricao_acd_W
            End Get
        End Property

        Public ReadOnly Property Valor_acd() As WhereParameter
            Get
                If _Valor_acd_W Is Nothing Then
                    _Valor_acd_W = Me.TearOff.Valor_acd
                End If
                Return _Valor_acd_W
            End Get
        End Property

        Public ReadOnly Property Data_acd() As WhereParameter
            Get
                If _Data_acd_W Is Nothing Then
                    _Data_acd_W = Me.TearOff.Data_acd
                End If
                Return _Data_acd_W
            End Get
        End Property

        Public ReadOnly Property Cap_acd() As WhereParameter
            Get
                If _Cap_acd_W Is Nothing Then
                    _Cap_acd_W = Me.TearOff.Cap_acd
                End If
                Return _Cap_acd_W
            End Get
        End Property

        Public ReadOnly Property NumProcFilho_Acd() As WhereParameter
            Get
                If _NumProcFilho_Acd_W Is Nothing Then
                    _NumProcFilho_Acd_W = Me.TearOff.NumProcFilho_Acd
                End If
                Return _NumProcFilho_Acd_W
            End Get
        End Property

        Public ReadOnly Property NumParcFilho_Acd() As WhereParameter
            Get
                If _NumParcFilho_Acd_W Is Nothing Then
                    _NumParcFilho_Acd_W = Me.TearOff.NumParcFilho_Acd
                End If
                Return _NumParcFilho_Acd_W
            End Get
        End Property

        Public ReadOnly Property ObraFilho_Acd() As WhereParameter
            Get
                If _ObraFilho_Acd_W Is Nothing Then
                    _ObraFilho_Acd_W = Me.TearOff.ObraFilho_Acd
                End If
                Return _ObraFilho_Acd_W
            End Get
        End Property

        Public ReadOnly Property UsrCAd_Acd() As WhereParameter
            Get
                If _UsrCAd_Acd_W Is Nothing Then
                    _UsrCAd_Acd_W = Me.TearOff.UsrCAd_Acd
                End If
                Return _UsrCAd_Acd_W
            End Get
        End Property

        Public ReadOnly Property ModoOrigem_Acd() As WhereParameter
            Get
                If _ModoOrigem_Acd_W Is Nothing Then
                    _ModoOrigem_Acd_W = Me.TearOff.ModoOrigem_Acd
                End If
                Return _ModoOrigem_Acd_W
            End Get
        End Property

        Public ReadOnly Property DAtaCad_Acd() As WhereParameter
            Get
                If _DAtaCad_Acd_W Is Nothing Then
                    _DAtaCad_Acd_W = Me.TearOff.DAtaCad_Acd
                End If
                Return _DAtaCad_Acd_W
            End Get
        End Property

        Public ReadOnly Property Anexos_acd() As WhereParameter
            Get
                If _Anexos_acd_W Is Nothing Then
                    _Anexos_acd_W = Me.TearOff.Anexos_acd
                End If
                Return _Anexos_acd_W
            End Get
        End Property

        Public ReadOnly Property HistLanc_acd() As WhereParameter
            Get
                If _HistLanc_acd_W Is Nothing Then
                    _HistLanc_acd_W = Me.TearOff.HistLanc_acd
                End If
                Return _HistLanc_acd_W
            End Get
        End Property

        Public ReadOnly Property TipoAcrescDesc_acd() As WhereParameter
            Get
                If _TipoAcrescDesc_acd_W Is Nothing Then
                    _TipoAcrescDesc_acd_W = Me.TearOff.TipoAcrescDesc_acd
                End If
                Return _TipoAcrescDesc_acd_W
            End Get
        End Property

        Public ReadOnly Property DescCompensacao_acd() As WhereParameter
            Get
                If _DescCompensacao_acd_W Is Nothing Then
                    _DescCompensacao_acd_W = Me.TearOff.DescCompensacao_acd
                End If
                Return _DescCompensacao_acd_W
            End Get
        End Property

        Public ReadOnly Property NumDev_acd() As WhereParameter
            Get
                If _NumDev_acd_W Is Nothing Then
                    _NumDev_acd_W = Me.TearOff.NumDev_acd
                End If
                Return _NumDev_acd_W
            End Get
        End Property

        Public ReadOnly Property NumEdm_acd() As WhereParameter
            Get
                If _NumEdm_acd_W Is Nothing Then
                    _NumEdm_acd_W = Me.TearOff.NumEdm_acd
                End If
                Return _NumEdm_acd_W
            End Get
        End Property

        Public ReadOnly Property CalcDesc_acd() As WhereParameter
            Get
                If _CalcDesc_acd_W Is Nothing Then
                    _CalcDesc_acd_W = Me.TearOff.CalcDesc_acd
                End If
                Return _CalcDesc_acd_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes the where parameters from the entity's
        ''' Query. Clearing only the fields would leave the old conditions in the query.
        ''' Flushing only would leave these properties returning parameters the query no longer
        ''' holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Each _W field must be cleared here. One left out would keep returning a parameter
            ' that the flush below has already removed, so setting its value would no longer
            ' affect any query. Adding a column therefore needs a field, a property and a line in
            ' this list.
            _Empresa_acd_W = Nothing
            _Numero_acd_W = Nothing
            _NumProc_acd_W = Nothing
            _NumParc_acd_W = Nothing
            _Obra_acd_W = Nothing
            _Tipo_acd_W = Nothing
            _Modo_acd_W = Nothing
            _Descricao_acd_W = Nothing
            _Valor_acd_W = Nothing
            _Data_acd_W = Nothing
            _Cap_acd_W = Nothing
            _NumProcFilho_Acd_W = Nothing
            _NumParcFilho_Acd_W = Nothing
            _ObraFilho_Acd_W = Nothing
            _UsrCAd_Acd_W = Nothing
            _ModoOrigem_Acd_W = Nothing
            _DAtaCad_Acd_W = Nothing
            _Anexos_acd_W = Nothing
            _HistLanc_acd_W = Nothing
            _TipoAcrescDesc_acd_W = Nothing
            _DescCompensacao_acd_W = Nothing
            _NumDev_acd_W = Nothing
            _NumEdm_acd_W = Nothing
            _CalcDesc_acd_W = Nothing
            ' Flushes every where parameter on the Query, including those added through
            ' TearOff.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Cache slots for the named properties. Nothing means the property has not registered a
        ''' condition since construction or since the last WhereClauseReset.
        ''' </summary>
        Private _Empresa_acd_W As WhereParameter = Nothing
        Private _Numero_acd_W As WhereParameter = Nothing
        Private _NumProc_acd_W As WhereParameter = Nothing
        Private _NumParc_acd_W As WhereParameter = Nothing
        Private _Obra_acd_W As WhereParameter = Nothing
        Private _Tipo_acd_W As WhereParameter = Nothing
        Private _Modo_acd_W As WhereParameter = Nothing
        Private _Descricao_acd_W As WhereParameter = Nothing
        Private _Valor_acd_W As WhereParameter = Nothing
        Private _Data_acd_W As WhereParameter = Nothing
        Private _Cap_acd_W As WhereParameter = Nothing
        Private _NumProcFilho_Acd_W As WhereParameter = Nothing
        Private _NumParcFilho_Acd_W As WhereParameter = Nothing
        Private _ObraFilho_Acd_W As WhereParameter = Nothing
        Private _UsrCAd_Acd_W As WhereParameter = Nothing
        Private _ModoOrigem_Acd_W As WhereParameter = Nothing
        Private _DAtaCad_Acd_W As WhereParameter = Nothing
        Private _Anexos_acd_W As WhereParameter = Nothing
        Private _HistLanc_acd_W As WhereParameter = Nothing
        Private _TipoAcrescDesc_acd_W As WhereParameter = Nothing
        Private _DescCompensacao_acd_W As WhereParameter = Nothing
        Private _NumDev_acd_W As WhereParameter = Nothing
        Private _NumEdm_acd_W As WhereParameter = Nothing
        Private _CalcDesc_acd_W As WhereParameter = Nothing
        ''' <summary>
        ''' Set by the constructor. The tear-off reaches it through _clause._entity rather than
        ''' keeping its own copy.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Built on first read of TearOff and kept for the clause's lifetime. WhereClauseReset does
        ''' not clear it, since the tear-off itself holds no conditions.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class

#End Region

    ''' <summary>
    ''' Created once per entity and then reused. Filters added through it accumulate on this
    ''' entity's Query until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Me is passed as the BusinessEntity, so every filter added through this clause lands
            ' in this entity's Query.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Holds the single WhereClause for this entity; it stays Nothing until Where is first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

#Region "Aggregate Clause"
    ''' <summary>
    ''' Aggregate columns for this table, built the same way as WhereClause. The named
    ''' properties add an AggregateParameter to the Query on first read and cache it. TearOff
    ''' adds a new parameter on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' As in WhereClause, the entity reference is used only to reach its Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' The tear-off object is reused, but each property read on it adds another
                ' aggregate parameter.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each read builds a new AggregateParameter and adds it to the query, so two reads of
        ''' the same column add it twice.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Keeps the clause so that the tear-off can reach its private _entity.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_acd() As AggregateParameter
                Get
                    ' The parameter is added to the query without a table name. The where
                    ' tear-off, by contrast, passes QuerySource.
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_acd, Parameters.Empresa_acd)
                    ' Adding happens before the return, so even a read whose result is discarded
                    ' leaves the column in the aggregate list until AggregateClauseReset flushes
                    ' it.
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    ' The caller gets the reference just added to the Query and configures the
                    ' aggregate through it.
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Numero_acd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Numero_acd, Parameters.Numero_acd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property NumProc_acd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_acd, Parameters.NumProc_acd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property NumParc_acd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_acd, Parameters.NumParc_acd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Obra_acd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Obra_acd, Parameters.Obra_acd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Tipo_acd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_acd, Parameters.Tipo_acd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Modo_acd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Modo_acd, Parameters.Modo_acd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Descricao_acd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_acd, Parameters.Descricao_acd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Valor_acd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Valor_acd, Parameters.Valor_acd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Data_acd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Data_acd, Parameters.Data_acd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Cap_acd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Cap_acd, Parameters.Cap_acd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property NumProcFilho_Acd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumProcFilho_Acd, Parameters.NumProcFilho_Acd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property NumParcFilho_Acd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumParcFilho_Acd, Parameters.NumParcFilho_Acd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property ObraFilho_Acd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.ObraFilho_Acd, Parameters.ObraFilho_Acd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property UsrCAd_Acd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.UsrCAd_Acd, Parameters.UsrCAd_Acd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property ModoOrigem_Acd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.ModoOrigem_Acd, Parameters.ModoOrigem_Acd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DAtaCad_Acd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DAtaCad_Acd, Parameters.DAtaCad_Acd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Anexos_acd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_acd, Parameters.Anexos_acd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property HistLanc_acd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.HistLanc_acd, Parameters.HistLanc_acd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property TipoAcrescDesc_acd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.TipoAcrescDesc_acd, Parameters.TipoAcrescDesc_acd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DescCompensacao_acd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DescCompensacao_acd, Parameters.DescCompensacao_acd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property NumDev_acd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumDev_acd, Parameters.NumDev_acd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property NumEdm_acd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumEdm_acd, Parameters.NumEdm_acd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property CalcDesc_acd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.CalcDesc_acd, Parameters.CalcDesc_acd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            ''' <summary>
            ''' Assigned once by the constructor and never replaced.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' The AggregateParameter is cached after the first read, so repeated reads do not add
        ''' the column again.
        ''' </summary>
        Public ReadOnly Property Empresa_acd() As AggregateParameter
            Get
                ' Reading the same column through TearOff and through this property adds two
                ' aggregate parameters for it, and only the one from this property is remembered
                ' in _Empresa_acd_W.
                If _Empresa_acd_W Is Nothing Then
                    _Empresa_acd_W = Me.TearOff.Empresa_acd
                End If
                Return _Empresa_acd_W
            End Get
        End Property

        Public ReadOnly Property Numero_acd() As AggregateParameter
            Get
                If _Numero_acd_W Is Nothing Then
                    _Numero_acd_W = Me.TearOff.Numero_acd
                End If
                Return _Numero_acd_W
            End Get
        End Property

        Public ReadOnly Property NumProc_acd() As AggregateParameter
            Get
                If _NumProc_acd_W Is Nothing Then
                    _NumProc_acd_W = Me.TearOff.NumProc_acd
                End If
                Return _NumProc_acd_W
            End Get
        End Property

        Public ReadOnly Property NumParc_acd() As AggregateParameter
            Get
                If _NumParc_acd_W Is Nothing Then
                    _NumParc_acd_W = Me.TearOff.NumParc_acd
                End If
                Return _NumParc_acd_W
            End Get
        End Property

        Public ReadOnly Property Obra_acd() As AggregateParameter
            Get
                If _Obra_acd_W Is Nothing Then
                    _Obra_acd_W = Me.TearOff.Obra_acd
                End If
                Return _Obra_acd_W
            End Get
        End Property

        Public ReadOnly Property Tipo_acd() As AggregateParameter
            Get
                If _Tipo_acd_W Is Nothing Then
                    _Tipo_acd_W = Me.TearOff.Tipo_acd
                End If
                Return _Tipo_acd_W
            End Get
        End Property

        Public ReadOnly Property Modo_acd() As AggregateParameter
            Get
                If _Modo_acd_W Is Nothing Then
                    _Modo_acd_W = Me.TearOff.Modo_acd
                End If
                Return _Modo_acd_W
            End Get
        End Property

        Public ReadOnly Property Descricao_acd() As AggregateParameter
            Get
                If _Descricao_acd_W Is Nothing Then
                    _Descricao_acd_W = Me.TearOff.Descricao_acd
                End If
                Return _Descricao_acd_W
            End Get
        End Property

        Public ReadOnly Property Valor_acd() As AggregateParameter
            Get
                If _Valor_acd_W Is Nothing Then
                    _Valor_acd_W = Me.TearOff.Valor_acd
                End If
                Return _Valor_acd_W
            End Get
        End Property

        Public ReadOnly Property Data_acd() As AggregateParameter
            Get
                If _Data_acd_W Is Nothing Then
                    _Data_acd_W = Me.TearOff.Data_acd
                End If
                Return _Data_acd_W
            End Get
        End Property

        Public ReadOnly Property Cap_acd() As AggregateParameter
            Get
                If _Cap_acd_W Is Nothing Then
                    _Cap_acd_W = Me.TearOff.Cap_acd
                End If
                Return _Cap_acd_W
            End Get
        End Property

        Public ReadOnly Property NumProcFilho_Acd() As AggregateParameter
            Get
                If _NumProcFilho_Acd_W Is Nothing Then
                    _NumProcFilho_Acd_W = Me.TearOff.NumProcFilho_Acd
                End If
                Return _NumProcFilho_Acd_W
            End Get
        End Property

        Public ReadOnly Property NumParcFilho_Acd() As AggregateParameter
            Get
                If _NumParcFilho_Acd_W Is Nothing Then
                    _NumParcFilho_Acd_W = Me.TearOff.NumParcFilho_Acd
                End If
                Return _NumParcFilho_Acd_W
            End Get
        End Property

        Public ReadOnly Property ObraFilho_Acd() As AggregateParameter
            Get
                If _ObraFilho_Acd_W Is Nothing Then
                    _ObraFilho_Acd_W = Me.TearOff.ObraFilho_Acd
                End If
                Return _ObraFilho_Acd_W
            End Get
        End Property

        Public ReadOnly Property UsrCAd_Acd() As AggregateParameter
            Get
                If _UsrCAd_Acd_W Is Nothing Then
                    _UsrCAd_Acd_W = Me.TearOff.UsrCAd_Acd
                End If
                Return _UsrCAd_Acd_W
            End Get
        End Property

        Public ReadOnly Property ModoOrigem_Acd() As AggregateParameter
            Get
                If _ModoOrigem_Acd_W Is Nothing Then
                    _ModoOrigem_Acd_W = Me.TearOff.ModoOrigem_Acd
                End If
                Return _ModoOrigem_Acd_W
            End Get
        End Property

        Public ReadOnly Property DAtaCad_Acd() As AggregateParameter
            Get
                If _DAtaCad_Acd_W Is Nothing Then
                    _DAtaCad_Acd_W = Me.TearOff.DAtaCad_Acd
                End If
                Return _DAtaCad_Acd_W
            End Get
        End Property

        Public ReadOnly Property Anexos_acd() As AggregateParameter
            Get
                If _Anexos_acd_W Is Nothing Then
                    _Anexos_acd_W = Me.TearOff.Anexos_acd
                End If
                Return _Anexos_acd_W
            End Get
        End Property

        Public ReadOnly Property HistLanc_acd() As AggregateParameter
            Get
                If _HistLanc_acd_W Is Nothing Then
                    _HistLanc_acd_W = Me.TearOff.HistLanc_acd
                End If
                Return _HistLanc_acd_W
            End Get
        End Property

        Public ReadOnly Property TipoAcrescDesc_acd() As AggregateParameter
            Get
                If _TipoAcrescDesc_acd_W Is Nothing Then
                    _TipoAcrescDesc_acd_W = Me.TearOff.TipoAcrescDesc_acd
                End If
                Return _TipoAcrescDesc_acd_W
            End Get
        End Property

        Public ReadOnly Property DescCompensacao_acd() As AggregateParameter
            Get
                If _DescCompensacao_acd_W Is Nothing Then
                    _DescCompensacao_acd_W = Me.TearOff.DescCompensacao_acd
                End If
                Return _DescCompensacao_acd_W
            End Get
        End Property

        Public ReadOnly Property NumDev_acd() As AggregateParameter
            Get
                If _NumDev_acd_W Is Nothing Then
                    _NumDev_acd_W = Me.TearOff.NumDev_acd
                End If
                Return _NumDev_acd_W
            End Get
        End Property

        Public ReadOnly Property NumEdm_acd() As AggregateParameter
            Get
                If _NumEdm_acd_W Is Nothing Then
                    _NumEdm_acd_W = Me.TearOff.NumEdm_acd
                End If
                Return _NumEdm_acd_W
            End Get
        End Property

        Public ReadOnly Property CalcDesc_acd() As AggregateParameter
            Get
                If _CalcDesc_acd_W Is Nothing Then
                    _CalcDesc_acd_W = Me.TearOff.CalcDesc_acd
                End If
                Return _CalcDesc_acd_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from the Query. Both steps
        ''' are needed so that the cache and the query agree afterwards.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' All 24 _W fields must be cleared; a missed one would keep handing back a parameter
            ' the flush has removed. The flush runs last, after every field has been reset.
            _Empresa_acd_W = Nothing
            _Numero_acd_W = Nothing
            _NumProc_acd_W = Nothing
            _NumParc_acd_W = Nothing
            _Obra_acd_W = Nothing
            _Tipo_acd_W = Nothing
            _Modo_acd_W = Nothing
            _Descricao_acd_W = Nothing
            _Valor_acd_W = Nothing
            _Data_acd_W = Nothing
            _Cap_acd_W = Nothing
            _NumProcFilho_Acd_W = Nothing
            _NumParcFilho_Acd_W = Nothing
            _ObraFilho_Acd_W = Nothing
            _UsrCAd_Acd_W = Nothing
            _ModoOrigem_Acd_W = Nothing
            _DAtaCad_Acd_W = Nothing
            _Anexos_acd_W = Nothing
            _HistLanc_acd_W = Nothing
            _TipoAcrescDesc_acd_W = Nothing
            _DescCompensacao_acd_W = Nothing
            _NumDev_acd_W = Nothing
            _NumEdm_acd_W = Nothing
            _CalcDesc_acd_W = Nothing
            ' Flushes every aggregate parameter on the Query, including those added through
            ' TearOff.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Cache slots for the named aggregate properties, Nothing until first read or after
        ''' AggregateClauseReset.
        ''' </summary>
        Private _Empresa_acd_W As AggregateParameter = Nothing
        Private _Numero_acd_W As AggregateParameter = Nothing
        Private _NumProc_acd_W As AggregateParameter = Nothing
        Private _NumParc_acd_W As AggregateParameter = Nothing
        Private _Obra_acd_W As AggregateParameter = Nothing
        Private _Tipo_acd_W As AggregateParameter = Nothing
        Private _Modo_acd_W As AggregateParameter = Nothing
        Private _Descricao_acd_W As AggregateParameter = Nothing
        Private _Valor_acd_W As AggregateParameter = Nothing
        Private _Data_acd_W As AggregateParameter = Nothing
        Private _Cap_acd_W As AggregateParameter = Nothing
        Private _NumProcFilho_Acd_W As AggregateParameter = Nothing
        Private _NumParcFilho_Acd_W As AggregateParameter = Nothing
        Private _ObraFilho_Acd_W As AggregateParameter = Nothing
        Private _UsrCAd_Acd_W As AggregateParameter = Nothing
        Private _ModoOrigem_Acd_W As AggregateParameter = Nothing
        Private _DAtaCad_Acd_W As AggregateParameter = Nothing
        Private _Anexos_acd_W As AggregateParameter = Nothing
        Private _HistLanc_acd_W As AggregateParameter = Nothing
        Private _TipoAcrescDesc_acd_W As AggregateParameter = Nothing
        Private _DescCompensacao_acd_W As AggregateParameter = Nothing
        Private _NumDev_acd_W As AggregateParameter = Nothing
        Private _NumEdm_acd_W As AggregateParameter = Nothing
        Private _CalcDesc_acd_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Set by the constructor; the tear-off reaches it through _clause._entity.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Built on first read of TearOff; AggregateClauseReset leaves it in place because it holds
        ''' no parameters itself.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created once per entity and then reused, like Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Me is passed so that aggregate parameters join this entity's Query, the same Query
            ' that Where adds its filters to.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Holds the single AggregateClause for this entity; it stays Nothing until Aggregate is first
    ''' read.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' Builds an INSERT over every column that CreateParameters adds, using positional ?
    ''' markers. Columns and values therefore pair up strictly by parameter order, not by name.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        ' A new ADO command with no connection assigned in this method.
        Dim cmd As Command = New CommandClass()
        ' colunas gathers one "[name]," entry per parameter and valores one "?," per parameter.
        ' The two grow in the same loop, so the number of columns and markers is the same.
        Dim colunas As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim valores As System.Text.StringBuilder = New System.Text.StringBuilder

        ' adCmdText tells ADO that CommandText is a SQL statement to run as written, not the name
        ' of a table or stored procedure.
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The parameters must be attached before the loop, because the loop reads the column
        ' list back from cmd.Parameters.
        Me.CreateParameters(cmd)

        Dim p As Parameter
        ' Column names are the parameter names with "@" removed, so "@Valor_acd" fills
        ' [Valor_acd]. Renaming a parameter renames the target column of the INSERT.
        For Each p In cmd.Parameters
            ' Each column name is bracketed, the same quoting used for the table name in the
            ' INSERT INTO part of the statement.
            colunas.Append("[")
            ' Replace removes every "@" in the name, not only a leading one. Each name in
            ' Parameters has a single "@" at the front, so "@NumProcFilho_Acd" becomes exactly
            ' NumProcFilho_Acd.
            colunas.Append(p.Name.Replace("@", ""))
            colunas.Append("],")
            ' The markers are positional, so the nth "?" takes the value of the nth parameter in
            ' cmd.Parameters; the order CreateParameters appends them in is the pairing.
            valores.Append("?,")
        Next 'p

        ' Both builders end with a trailing comma, and ToString(0, Length - 1) drops it. With
        ' two parameters, "[Empresa_acd],[Numero_acd]," becomes "[Empresa_acd],[Numero_acd]"
        ' and "?,?," becomes "?,?". An empty parameter list would make the length -1 and
        ' throw; CreateParameters always appends 24 parameters.
        cmd.CommandText = String.Format(("INSERT INTO [{0}] ({1}) VALUES ({2})  "), Me.QuerySource, colunas.ToString(0, (colunas.Length - 1)), valores.ToString(0, (valores.Length - 1)))


        ' The command carries the 24 parameters and the statement text; this method assigns no
        ' parameter values.
        Return cmd

    End Function

    ''' <summary>
    ''' The statement text comes from the base class GetSQLUpdate. It is built from the same 24
    ''' parameters, in the same order, that the insert uses.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        ' A new command, again with no connection assigned in this method.
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The same CreateParameters call as in GetInsertCommand, so both statements see the
        ' columns in one order.
        Me.CreateParameters(cmd)

        ' The base class GetSQLUpdate receives the whole collection, the six key parameters
        ' included, and returns the statement text.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Only the six key parameters go on the delete command. They are appended in
    ''' GetPrimaryKeyFields order, with NumParc_acd before NumProc_acd. CreateParameters puts
    ''' NumProc_acd first, so the two lists are not interchangeable.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim sql As System.Text.StringBuilder = New System.Text.StringBuilder()
        ' This command gets only the six key parameters, not the 24 from CreateParameters.
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The append order Empresa_acd, Numero_acd, NumParc_acd, NumProc_acd, Obra_acd, Tipo_acd
        ' matches GetPrimaryKeyFields entry by entry.
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.Empresa_acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.Numero_acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.NumParc_acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.NumProc_acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.Obra_acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.Tipo_acd)

        ' CommandText starts as the CriaDeclaracaoParametros output for these six parameters.
        ' The DELETE below is appended rather than assigned, so that text stays in front.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The condition comes from GetWherePrimaryKey, so the statement matches only the row
        ' whose six key columns all match.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        ' The command returns with its text and the six key parameters; no values are set here.
        Return cmd

    End Function

    ''' <summary>
    ''' Appends all 24 column parameters in a fixed order. GetInsertCommand derives its column
    ''' and marker lists from this order, and GetUpdateCommand passes the same collection to
    ''' GetSQLUpdate. A column added here therefore reaches both statements.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        ' The six key parameters come first, with NumProc_acd before NumParc_acd. That reverses
        ' GetPrimaryKeyFields for those two columns, which matters only to code that pairs this
        ' list with the key list by position.
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.Empresa_acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.Numero_acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.NumProc_acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.NumParc_acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.Obra_acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.Tipo_acd)
        ' From Modo_acd on, the 18 non-key columns follow. The INSERT lists them in exactly this
        ' order, so moving a line here moves both its column and its marker, which stay paired.
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.Modo_acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.Descricao_acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.Valor_acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.Data_acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.Cap_acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.NumProcFilho_Acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.NumParcFilho_Acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.ObraFilho_Acd)
        ' UsrCAd_Acd here and DAtaCad_Acd two lines down are the non-key columns that validation
        ' requires; their parameters are appended like any other.
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.UsrCAd_Acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.ModoOrigem_Acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.DAtaCad_Acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.Anexos_acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.HistLanc_acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.TipoAcrescDesc_acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.DescCompensacao_acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.NumDev_acd)
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.NumEdm_acd)
        ' CalcDesc_acd is the 24th and last parameter. The trailing-comma trim in GetInsertCommand
        ' relies on at least one parameter being appended by this method.
        cmd.Parameters.Append(_AcrescDesc_Proc.Parameters.CalcDesc_acd)
    End Sub

    ''' <summary>
    ''' These are the six columns that together identify one row. LoadByPrimaryKey and
    ''' GetDeleteCommand add their parameters in this same order. The names repeat the
    ''' ColumnNames constants as literals, so a rename has to change both places.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The array literal is built anew on every call, so a caller that changes the returned
        ' array does not alter the next result.
        Dim primaryKeys() As String = {"Empresa_acd", "Numero_acd", "NumParc_acd", "NumProc_acd", "Obra_acd", "Tipo_acd"}
        Return primaryKeys
    End Function


    ''' <summary>
    ''' Puts the cursor on the zero-based row Index by rewinding and then stepping forward one
    ''' row at a time, so the cost grows with Index. Any Index at or beyond RowCount leaves the
    ''' cursor on the last row. With RowCount 3 and Index 5, it makes two MoveNext calls and
    ''' stops on the last row. Any Index of zero or below lands on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' One counter serves whichever loop runs.
        Dim i As Integer

        ' Past the end, the cursor steps exactly RowCount - 1 times so it sits on the last
        ' row.
        If (Index >= MyBase.RowCount) Then
            'Joga o ponteiro para o final da tabela, 
            'para que o GetItem possa criar um novo registro 
            'e depois posicionar no 1o registro vazio 
            'VAZIO para gerar um Posicionamento correto devido a tabela vazia. 
            MyBase.Rewind()

            ' With RowCount 0 this loop runs no times, and the cursor stays where Rewind left
            ' it.
            For i = 0 To MyBase.RowCount - 2
                ' With RowCount 4 and Index 9 the loop runs for i = 0, 1 and 2, three moves from
                ' the first row, ending on the fourth and last row. With RowCount 1 it runs no
                ' times and the cursor stays on the only row.
                MyBase.MoveNext()
            Next
        Else
            ' A negative Index is treated like 0 instead of raising an error.
            If (Index <= 0) Then
                ' Index 0 needs no stepping, so Rewind alone puts the cursor on the first row;
                ' Index -3 ends up in the same place.
                MyBase.Rewind()
            Else
                'Se está lendo um registro diferente do que está sendo usado 
                'no evento de preencher a tela joga o ponteiro do Lake para o 
                'inicio da tabela para que seja encontrado o registro e posterior- 
                ' mente feita a posicao para a classe getitem funcionar corretamente. 
                MyBase.Rewind()
                ' Index steps from the first row reach the row at that zero-based position.
                ' Index 2 takes two moves and lands on the third row.
                For i = 0 To Index - 1
                    ' Each pass moves one row forward. Index 1 takes a single MoveNext from the
                    ' first row and lands on the second.
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Wraps ValidaDadosNotNull. The Catch only rethrows, so the caller sees the original
    ''' exception with its stack intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAcrescDesc_ProcInfo As AcrescDesc_ProcInfo)
        Try
            ' ValidaDados is the single entry point for the checks used by AddNew, Insert and
            ' Alter, so a rule added to ValidaDadosNotNull reaches all three at once.
            ValidaDadosNotNull(objAcrescDesc_ProcInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_acd As System.Int16, ByVal Numero_acd As System.Int32, ByVal NumParc_acd As System.Int16, ByVal NumProc_acd As System.Int32, ByVal Obra_acd As System.String, ByVal Tipo_acd As System.Byte)

    End Sub

    ''' <summary>
    ''' Collects the name of every missing required field before throwing, so one
    ''' ExceptionValoresInvalidos reports them all at once. With Obra_acd and UsrCAd_Acd both
    ''' Nothing, campos becomes "Obra_acd,UsrCAd_Acd,", including the trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objAcrescDesc_ProcInfo As AcrescDesc_ProcInfo)
        ' campos collects the names of missing fields; if it is still empty after the three
        ' checks, the method returns normally. If the info object itself is Nothing, the first
        ' property read throws NullReferenceException, which the Catch rethrows with no names
        ' collected.
        Dim campos As String = ""
        Try
            ' An empty string is not Nothing and passes this check.
            If objAcrescDesc_ProcInfo.Obra_acd Is Nothing Then
                campos += "Obra_acd,"
            End If
            If objAcrescDesc_ProcInfo.UsrCAd_Acd Is Nothing Then
                ' The order of the checks sets the order of names in campos: Obra_acd, then
                ' UsrCAd_Acd, then DAtaCad_Acd.
                campos += "UsrCAd_Acd,"
            End If
            ' A Date that was never assigned holds the time-only value 12:00:00 AM on 1
            ' January of year 1. An unset DAtaCad_Acd therefore compares equal here and is
            ' reported.
            If objAcrescDesc_ProcInfo.DAtaCad_Acd = CDate("#12:00:00 AM#") Then
                campos += "DAtaCad_Acd,"
            End If
            ' When all three fields are present, campos stays empty and nothing is thrown.
            If campos <> "" Then
                ' campos is passed whole, trailing comma included, as the exception's second
                ' argument, so a handler sees every missing field from a single throw.
                Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, then either reuses the loaded row with the same key or appends a new
    ''' row, and copies every column from the info object onto it. A duplicate key therefore
    ''' overwrites the loaded row instead of adding a second one with the same key.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAcrescDesc_ProcInfo As AcrescDesc_ProcInfo)
        Try
            ' Validation runs before RowCount is read or any row is added, so input that fails the
            ' checks leaves the recordset untouched.
            ValidaDados(objAcrescDesc_ProcInfo)
            ' With no rows loaded there is nothing to search, so a new row is added straight
            ' away.
            If MyBase.RowCount <> 0 Then
                ' The info object is passed to FindByPrimaryKey as the search key, so its six key
                ' values decide the match, and the cursor moves as a side effect of the search.
                MyBase.FindByPrimaryKey(objAcrescDesc_ProcInfo)
                ' EOF after FindByPrimaryKey means no loaded row has this key. Otherwise the
                ' cursor stays on the match, and the assignments below overwrite that row.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' No loaded row matched, so a blank row is appended and becomes the target of
                    ' the assignments below.
                    MyBase.AddNew()
                End If
            Else
                ' An empty recordset has nothing to search, so a blank row is appended directly.
                MyBase.AddNew()
            End If
            ' The key columns are copied without a null check. ValidaDados above has already
            ' rejected a missing Obra_acd.
            Me.Empresa_acd = objAcrescDesc_ProcInfo.Empresa_acd
            Me.Numero_acd = objAcrescDesc_ProcInfo.Numero_acd
            Me.NumProc_acd = objAcrescDesc_ProcInfo.NumProc_acd
            Me.NumParc_acd = objAcrescDesc_ProcInfo.NumParc_acd
            Me.Obra_acd = objAcrescDesc_ProcInfo.Obra_acd
            Me.Tipo_acd = objAcrescDesc_ProcInfo.Tipo_acd
            ' For optional columns, a null in the info object is carried over as a null
            ' column. Without this, the typed property would store its default value instead.
            If objAcrescDesc_ProcInfo.IsColumnNull(objAcrescDesc_ProcInfo.ColumnNames().Modo_acd) Then
                MyBase.SetColumnNull(objAcrescDesc_ProcInfo.ColumnNames().Modo_acd)
            Else
                ' Modo_acd is a Byte column, so the value stored here falls within 0 to 255.
                Me.Modo_acd = objAcrescDesc_ProcInfo.Modo_acd
            End If
            If objAcrescDesc_ProcInfo.IsColumnNull(objAcrescDesc_ProcInfo.ColumnNames().Descricao_acd) Then
                MyBase.SetColumnNull(objAcrescDesc_ProcInfo.ColumnNames().Descricao_acd)
            Else
                ' Descricao_acd is text whose parameter has a declared size of 150; the value is
                ' copied as given, with no length check here.
                Me.Descricao_acd = objAcrescDesc_ProcInfo.Descricao_acd
            End If
            If objAcrescDesc_ProcInfo.IsColumnNull(objAcrescDesc_ProcInfo.ColumnNames().Valor_acd) Then
                MyBase.SetColumnNull(objAcrescDesc_ProcInfo.ColumnNames().Valor_acd)
            Else
                Me.Valor_acd = objAcrescDesc_ProcInfo.Valor_acd
            End If
            If objAcrescDesc_ProcInfo.IsColumnNull(objAcrescDesc_ProcInfo.ColumnNames().Data_acd) Then
                MyBase.SetColumnNull(objAcrescDesc_ProcInfo.ColumnNames().Data_acd)
            Else
                Me.Data_acd = objAcrescDesc_ProcInfo.Data_acd
            End If
            If objAcrescDesc_ProcInfo.IsColumnNull(objAcrescDesc_ProcInfo.ColumnNames().Cap_acd) Then
                MyBase.SetColumnNull(objAcrescDesc_ProcInfo.ColumnNames().Cap_acd)
            Else
                Me.Cap_acd = objAcrescDesc_ProcInfo.Cap_acd
            End If
            If objAcrescDesc_ProcInfo.IsColumnNull(objAcrescDesc_ProcInfo.ColumnNames().NumProcFilho_Acd) Then
                MyBase.SetColumnNull(objAcrescDesc_ProcInfo.ColumnNames().NumProcFilho_Acd)
            Else
                Me.NumProcFilho_Acd = objAcrescDesc_ProcInfo.NumProcFilho_Acd
            End If
            If objAcrescDesc_ProcInfo.IsColumnNull(objAcrescDesc_ProcInfo.ColumnNames().NumParcFilho_Acd) Then
                MyBase.SetColumnNull(objAcrescDesc_ProcInfo.ColumnNames().NumParcFilho_Acd)
            Else
                Me.NumParcFilho_Acd = objAcrescDesc_ProcInfo.NumParcFilho_Acd
            End If
            If objAcrescDesc_ProcInfo.IsColumnNull(objAcrescDesc_ProcInfo.ColumnNames().ObraFilho_Acd) Then
                MyBase.SetColumnNull(objAcrescDesc_ProcInfo.ColumnNames().ObraFilho_Acd)
            Else
                Me.ObraFilho_Acd = objAcrescDesc_ProcInfo.ObraFilho_Acd
            End If
            ' UsrCAd_Acd, ModoOrigem_Acd and DAtaCad_Acd are copied unconditionally.
            ' UsrCAd_Acd and DAtaCad_Acd were checked by ValidaDados.
            Me.UsrCAd_Acd = objAcrescDesc_ProcInfo.UsrCAd_Acd
            Me.ModoOrigem_Acd = objAcrescDesc_ProcInfo.ModoOrigem_Acd
            ' DAtaCad_Acd has already passed the unset-date comparison in ValidaDadosNotNull, so
            ' the date written here is never that default value.
            Me.DAtaCad_Acd = objAcrescDesc_ProcInfo.DAtaCad_Acd
            If objAcrescDesc_ProcInfo.IsColumnNull(objAcrescDesc_ProcInfo.ColumnNames().Anexos_acd) Then
                MyBase.SetColumnNull(objAcrescDesc_ProcInfo.ColumnNames().Anexos_acd)
            Else
                Me.Anexos_acd = objAcrescDesc_ProcInfo.Anexos_acd
            End If
            If objAcrescDesc_ProcInfo.IsColumnNull(objAcrescDesc_ProcInfo.ColumnNames().HistLanc_acd) Then
                MyBase.SetColumnNull(objAcrescDesc_ProcInfo.ColumnNames().HistLanc_acd)
            Else
                Me.HistLanc_acd = objAcrescDesc_ProcInfo.HistLanc_acd
            End If
            ' TipoAcrescDesc_acd is also copied without a null check.
            Me.TipoAcrescDesc_acd = objAcrescDesc_ProcInfo.TipoAcrescDesc_acd
            If objAcrescDesc_ProcInfo.IsColumnNull(objAcrescDesc_ProcInfo.ColumnNames().DescCompensacao_acd) Then
                MyBase.SetColumnNull(objAcrescDesc_ProcInfo.ColumnNames().DescCompensacao_acd)
            Else
                Me.DescCompensacao_acd = objAcrescDesc_ProcInfo.DescCompensacao_acd
            End If
            If objAcrescDesc_ProcInfo.IsColumnNull(objAcrescDesc_ProcInfo.ColumnNames().NumDev_acd) Then
                MyBase.SetColumnNull(objAcrescDesc_ProcInfo.ColumnNames().NumDev_acd)
            Else
                Me.NumDev_acd = objAcrescDesc_ProcInfo.NumDev_acd
            End If
            If objAcrescDesc_ProcInfo.IsColumnNull(objAcrescDesc_ProcInfo.ColumnNames().NumEdm_acd) Then
                MyBase.SetColumnNull(objAcrescDesc_ProcInfo.ColumnNames().NumEdm_acd)
            Else
                Me.NumEdm_acd = objAcrescDesc_ProcInfo.NumEdm_acd
            End If
            If objAcrescDesc_ProcInfo.IsColumnNull(objAcrescDesc_ProcInfo.ColumnNames().CalcDesc_acd) Then
                MyBase.SetColumnNull(objAcrescDesc_ProcInfo.ColumnNames().CalcDesc_acd)
            Else
                Me.CalcDesc_acd = objAcrescDesc_ProcInfo.CalcDesc_acd
            End If
        Catch ex As Exception
            ' Earlier steps are not undone when a later one throws. A row appended or overwritten
            ' before the failure keeps the values already written when the exception leaves
            ' through here.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same not-null checks as AddNew before calling the base class Insert. A missing
    ''' Obra_acd, UsrCAd_Acd or DAtaCad_Acd stops the call before MyBase.Insert is reached.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objAcrescDesc_ProcInfo As AcrescDesc_ProcInfo)
        Try
            ValidaDados(objAcrescDesc_ProcInfo)
            ' The info object goes straight to the base Insert; this method does not copy its
            ' values into the loaded recordset.
            MyBase.Insert(objAcrescDesc_ProcInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same checks as Insert. The base class Alter is reached only when all three
    ''' required fields are present.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objAcrescDesc_ProcInfo As AcrescDesc_ProcInfo)
        Try
            ValidaDados(objAcrescDesc_ProcInfo)
            ' Same pattern as Insert: the whole info object is handed to the base Alter once it
            ' has passed validation.
            MyBase.Alter(objAcrescDesc_ProcInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the six key values and passes it to the other Delete
    ''' overload. The non-key properties of that object keep their defaults.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_acd As System.Int16, ByVal Numero_acd As System.Int32, ByVal NumParc_acd As System.Int16, ByVal NumProc_acd As System.Int32, ByVal Obra_acd As System.String, ByVal Tipo_acd As System.Byte)
        Try
            ValidaDELETE(Empresa_acd, Numero_acd, NumParc_acd, NumProc_acd, Obra_acd, Tipo_acd)
            ' A fresh info object, so its non-key properties hold their defaults; only the six
            ' keys are set below.
            Dim objAcrescDesc_ProcInfo As AcrescDesc_ProcInfo = New AcrescDesc_ProcInfo()
            objAcrescDesc_ProcInfo.Empresa_acd = Empresa_acd
            objAcrescDesc_ProcInfo.Numero_acd = Numero_acd
            objAcrescDesc_ProcInfo.NumParc_acd = NumParc_acd
            objAcrescDesc_ProcInfo.NumProc_acd = NumProc_acd
            objAcrescDesc_ProcInfo.Obra_acd = Obra_acd
            objAcrescDesc_ProcInfo.Tipo_acd = Tipo_acd
            ' Me.Delete with an info object resolves to the other overload, so the base delete and
            ' the removal from the loaded rows both happen there, once.
            Me.Delete(objAcrescDesc_ProcInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same row from the loaded recordset so
    ''' the rows in memory match.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objAcrescDesc_ProcInfo As AcrescDesc_ProcInfo)
        Dim objAcrescDesc_Proc As AcrescDesc_Proc = New AcrescDesc_Proc()
        Try
            ValidaDELETE(objAcrescDesc_ProcInfo.Empresa_acd, objAcrescDesc_ProcInfo.Numero_acd, objAcrescDesc_ProcInfo.NumParc_acd, objAcrescDesc_ProcInfo.NumProc_acd, objAcrescDesc_ProcInfo.Obra_acd, objAcrescDesc_ProcInfo.Tipo_acd)
            ' The base class delete runs first. If it throws, the Catch rethrows before any loaded
            ' row is searched or removed.
            MyBase.Delete(objAcrescDesc_ProcInfo)
            ' The in-memory removal runs only when rows are loaded. With RowCount 0 there is
            ' nothing to remove.
            If MyBase.RowCount <> 0 Then
                ' This call is paired with RestaurarPosicaoFiltro after the search. Keep the
                ' two calls together so the search is bracketed by both.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh key-only object is used for the search, so only the six key values
                ' take part in FindByPrimaryKey.
                Dim objChave As AcrescDesc_ProcInfo = New AcrescDesc_ProcInfo()
                ' Only the key is copied, so FindByPrimaryKey sees the caller's six key values and
                ' defaults everywhere else.
                objChave.Empresa_acd = objAcrescDesc_ProcInfo.Empresa_acd
                objChave.Numero_acd = objAcrescDesc_ProcInfo.Numero_acd
                objChave.NumParc_acd = objAcrescDesc_ProcInfo.NumParc_acd
                objChave.NumProc_acd = objAcrescDesc_ProcInfo.NumProc_acd
                objChave.Obra_acd = objAcrescDesc_ProcInfo.Obra_acd
                objChave.Tipo_acd = objAcrescDesc_ProcInfo.Tipo_acd
                ' The search moves the cursor, which is why the position and filter were stored
                ' before it.
                MyBase.FindByPrimaryKey(objChave)
                ' EOF means the row is not among the loaded rows, and nothing is removed
                ' locally.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' Removes only the current record and accepts the change for it alone
                    ' (adAffectCurrent). Other pending changes in the recordset are left as
                    ' they were.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs after both outcomes of the search, match or EOF, so the stored position and
                ' filter come back either way. An exception thrown between the store and this line
                ' leaves through the Catch without reaching it.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. When the recordset is at BOF or EOF,
    ''' with no current row as in an empty recordset, the object comes back with all
    ''' properties at their defaults.
    ''' </summary>
    Public Function GetInfoData() As AcrescDesc_ProcInfo
        ' Created before the row check, so the method returns an object, never Nothing, whatever
        ' the recordset state.
        Dim objAcrescDesc_ProcInfo As AcrescDesc_ProcInfo = New AcrescDesc_ProcInfo()
        ' Both ends are tested: EOF is past the last row and BOF is before the first. Either one
        ' means there is no current row to read.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            ' Key columns are copied without IsColumnNull checks, like the three required columns
            ' further down.
            objAcrescDesc_ProcInfo.Empresa_acd = Me.Empresa_acd
            objAcrescDesc_ProcInfo.Numero_acd = Me.Numero_acd
            objAcrescDesc_ProcInfo.NumProc_acd = Me.NumProc_acd
            objAcrescDesc_ProcInfo.NumParc_acd = Me.NumParc_acd
            objAcrescDesc_ProcInfo.Obra_acd = Me.Obra_acd
            objAcrescDesc_ProcInfo.Tipo_acd = Me.Tipo_acd
            ' A null optional column leaves the matching info property unset, so it keeps its
            ' default.
            If Not MyBase.IsColumnNull(_AcrescDesc_Proc.ColumnNames.Modo_acd) Then
                objAcrescDesc_ProcInfo.Modo_acd = Me.Modo_acd
            End If
            If Not MyBase.IsColumnNull(_AcrescDesc_Proc.ColumnNames.Descricao_acd) Then
                objAcrescDesc_ProcInfo.Descricao_acd = Me.Descricao_acd
            End If
            If Not MyBase.IsColumnNull(_AcrescDesc_Proc.ColumnNames.Valor_acd) Then
                objAcrescDesc_ProcInfo.Valor_acd = Me.Valor_acd
            End If
            If Not MyBase.IsColumnNull(_AcrescDesc_Proc.ColumnNames.Data_acd) Then
                objAcrescDesc_ProcInfo.Data_acd = Me.Data_acd
            End If
            If Not MyBase.IsColumnNull(_AcrescDesc_Proc.ColumnNames.Cap_acd) Then
                objAcrescDesc_ProcInfo.Cap_acd = Me.Cap_acd
            End If
            If Not MyBase.IsColumnNull(_AcrescDesc_Proc.ColumnNames.NumProcFilho_Acd) Then
                objAcrescDesc_ProcInfo.NumProcFilho_Acd = Me.NumProcFilho_Acd
            End If
            If Not MyBase.IsColumnNull(_AcrescDesc_Proc.ColumnNames.NumParcFilho_Acd) Then
                objAcrescDesc_ProcInfo.NumParcFilho_Acd = Me.NumParcFilho_Acd
            End If
            If Not MyBase.IsColumnNull(_AcrescDesc_Proc.ColumnNames.ObraFilho_Acd) Then
                objAcrescDesc_ProcInfo.ObraFilho_Acd = Me.ObraFilho_Acd
            End If
            ' UsrCAd_Acd, ModoOrigem_Acd and DAtaCad_Acd are read without a null check, as is
            ' TipoAcrescDesc_acd below.
            objAcrescDesc_ProcInfo.UsrCAd_Acd = Me.UsrCAd_Acd
            objAcrescDesc_ProcInfo.ModoOrigem_Acd = Me.ModoOrigem_Acd
            objAcrescDesc_ProcInfo.DAtaCad_Acd = Me.DAtaCad_Acd
            If Not MyBase.IsColumnNull(_AcrescDesc_Proc.ColumnNames.Anexos_acd) Then
                objAcrescDesc_ProcInfo.Anexos_acd = Me.Anexos_acd
            End If
            If Not MyBase.IsColumnNull(_AcrescDesc_Proc.ColumnNames.HistLanc_acd) Then
                objAcrescDesc_ProcInfo.HistLanc_acd = Me.HistLanc_acd
            End If
            objAcrescDesc_ProcInfo.TipoAcrescDesc_acd = Me.TipoAcrescDesc_acd
            If Not MyBase.IsColumnNull(_AcrescDesc_Proc.ColumnNames.DescCompensacao_acd) Then
                objAcrescDesc_ProcInfo.DescCompensacao_acd = Me.DescCompensacao_acd
            End If
            If Not MyBase.IsColumnNull(_AcrescDesc_Proc.ColumnNames.NumDev_acd) Then
                objAcrescDesc_ProcInfo.NumDev_acd = Me.NumDev_acd
            End If
            If Not MyBase.IsColumnNull(_AcrescDesc_Proc.ColumnNames.NumEdm_acd) Then
                objAcrescDesc_ProcInfo.NumEdm_acd = Me.NumEdm_acd
            End If
            If Not MyBase.IsColumnNull(_AcrescDesc_Proc.ColumnNames.CalcDesc_acd) Then
                objAcrescDesc_ProcInfo.CalcDesc_acd = Me.CalcDesc_acd
            End If
        End If
        ' The same object is returned whether or not the row check passed; with no current row it
        ' holds only defaults.
        Return objAcrescDesc_ProcInfo
    End Function

#Region "AdHoc Join Logic"

    ''' <summary>
    ''' The indexer returns a new JoinClause on each call, or Nothing when no join has that
    ''' alias. Callers must test for Nothing before using the result.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' The alias lookup uses the base class Contains and Item members, and a fresh JoinClause
        ''' is built around the stored JoinParameter on every successful read.
        ''' </summary>
        Public Overloads Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' Each call wraps the stored JoinParameter in a new JoinClause. The _J
                    ' fields cached on one wrapper are therefore not seen through another
                    ' wrapper. The tear-off lookup by column name still finds the same
                    ' JoinCondition in both.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An unknown alias yields Nothing rather than an exception.
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Stays Nothing until Joins is first read; after that it refers to the same list the Query was
    ''' given through SetJoins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' SetJoins runs only when the proxy is first created. Later reads return the same list
    ''' that is already attached to the Query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins runs once, right after creation, so the Query and this field share one
                ' list for the entity's lifetime.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Wraps one JoinParameter and exposes its result columns and its join conditions for this
    ''' table's columns.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' The wrapped JoinParameter is what AddResultColumn, ClearResultColumn, AddJoinCondition
        ''' and the tear-off all act on.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' The tear-off wraps the same JoinParameter, not this JoinClause, so conditions it
                ' adds go straight into that parameter.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The column name is handed on as given, with no brackets added, to the wrapped
            ' parameter's result columns from the joined table.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Clears the result columns that AddResultColumn collected on the wrapped parameter;
            ' the join conditions stay as they are.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Protected Sub ClearJoinConditions()
            ' Conditions and cached _J fields are cleared together. Clearing only the conditions
            ' would leave the properties returning objects the parameter no longer holds. The
            ' method is Protected, so only a derived class can call it.
            _joinparameter.JoinConditions.Clear()
            _Empresa_acd_J = Nothing
            _Numero_acd_J = Nothing
            _NumProc_acd_J = Nothing
            _NumParc_acd_J = Nothing
            _Obra_acd_J = Nothing
            _Tipo_acd_J = Nothing
            _Modo_acd_J = Nothing
            _Descricao_acd_J = Nothing
            _Valor_acd_J = Nothing
            _Data_acd_J = Nothing
            _Cap_acd_J = Nothing
            _NumProcFilho_Acd_J = Nothing
            _NumParcFilho_Acd_J = Nothing
            _ObraFilho_Acd_J = Nothing
            _UsrCAd_Acd_J = Nothing
            _ModoOrigem_Acd_J = Nothing
            _DAtaCad_Acd_J = Nothing
            _Anexos_acd_J = Nothing
            _HistLanc_acd_J = Nothing
            _TipoAcrescDesc_acd_J = Nothing
            _DescCompensacao_acd_J = Nothing
            _NumDev_acd_J = Nothing
            _NumEdm_acd_J = Nothing
            _CalcDesc_acd_J = Nothing
        End Sub


        ''' <summary>
        ''' Returns the existing condition when one is already keyed by the same column text, so
        ''' adding the same column twice yields a single condition.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim JoinCondition_obj As JoinCondition
            ' ColumnName serves both as the condition's column text and as its key in
            ' JoinConditions.
            Dim ColumnName As String

            ' With no FromJoinClause, the key is the bare column name, the same key
            ' TearOffJoinParameter uses, so both paths find each other's conditions. With a
            ' FromJoinClause, the name is qualified by that join's alias. Alias "P" and
            ' parameter "@Obra_acd" give "[P].[Obra_acd]".
            If FromJoinClause Is Nothing Then
                ' Unqualified key: parameter @Valor_acd gives Valor_acd, the same string as
                ' ColumnNames.Valor_acd.
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' An existing condition is returned unchanged, and the Operand argument is then not
            ' used, so asking again with a different operand returns the first condition as it
            ' was.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                JoinCondition_obj = _joinparameter.JoinConditions(ColumnName)
            Else
                ' Conditions created here pass Nothing as the last argument, where
                ' TearOffJoinParameter passes the literal AcrescDesc_Proc, so the two paths create
                ' conditions that differ in that argument.
                JoinCondition_obj = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' The condition is added to the wrapped JoinParameter, so later lookups by the
                ' same key, here or through the tear-off, find it.
                _joinparameter.AddJoinCondition(JoinCondition_obj)
            End If

            Return JoinCondition_obj
        End Function

        ''' <summary>
        ''' Cached on this wrapper after the first read. A new wrapper from the Joins indexer
        ''' starts with an empty cache.
        ''' </summary>
        Public ReadOnly Property Empresa_acd() As JoinCondition
            Get
                ' Even without this cache, repeated reads would return the same condition, because
                ' the tear-off looks it up by key first; the cache only saves that lookup on this
                ' wrapper.
                If _Empresa_acd_J Is Nothing Then
                    _Empresa_acd_J = Me.TearOff.Empresa_acd
                End If
                Return _Empresa_acd_J
            End Get
        End Property

        Public ReadOnly Property Numero_acd() As JoinCondition
            Get
                If _Numero_acd_J Is Nothing Then
                    _Numero_acd_J = Me.TearOff.Numero_acd
                End If
                Return _Numero_acd_J
            End Get
        End Property

        Public ReadOnly Property NumProc_acd() As JoinCondition
            Get
                If _NumProc_acd_J Is Nothing Then
                    _NumProc_acd_J = Me.TearOff.NumProc_acd
                End If
                Return _NumProc_acd_J
            End Get
        End Property

        Public ReadOnly Property NumParc_acd() As JoinCondition
            Get
                If _NumParc_acd_J Is Nothing Then
                    _NumParc_acd_J = Me.TearOff.NumParc_acd
                End If
                Return _NumParc_acd_J
            End Get
        End Property

        Public ReadOnly Property Obra_acd() As JoinCondition
            Get
                If _Obra_acd_J Is Nothing Then
                    _Obra_acd_J = Me.TearOff.Obra_acd
                End If
                Return _Obra_acd_J
            End Get
        End Property

        Public ReadOnly Property Tipo_acd() As JoinCondition
            Get
                If _Tipo_acd_J Is Nothing Then
                    _Tipo_acd_J = Me.TearOff.Tipo_acd
                End If
                Return _Tipo_acd_J
            End Get
        End Property

        Public ReadOnly Property Modo_acd() As JoinCondition
            Get
                If _Modo_acd_J Is Nothing Then
                    _Modo_acd_J = Me.TearOff.Modo_acd
                End If
                Return _Modo_acd_J
            End Get
        End Property

        Public ReadOnly Property Descricao_acd() As JoinCondition
            Get
                If _Descricao_acd_J Is Nothing Then
                    _Descricao_acd_J = Me.TearOff.Descricao_acd
                End If
                Return _Descricao_acd_J
            End Get
        End Property

        Public ReadOnly Property Valor_acd() As JoinCondition
            Get
                If _Valor_acd_J Is Nothing Then
                    _Valor_acd_J = Me.TearOff.Valor_acd
                End If
                Return _Valor_acd_J
            End Get
        End Property

        Public ReadOnly Property Data_acd() As JoinCondition
            Get
                If _Data_acd_J Is Nothing Then
                    _Data_acd_J = Me.TearOff.Data_acd
                End If
                Return _Data_acd_J
            End Get
        End Property

        Public ReadOnly Property Cap_acd() As JoinCondition
            Get
                If _Cap_acd_J Is Nothing Then
                    _Cap_acd_J = Me.TearOff.Cap_acd
                End If
                Return _Cap_acd_J
            End Get
        End Property

        Public ReadOnly Property NumProcFilho_Acd() As JoinCondition
            Get
                If _NumProcFilho_Acd_J Is Nothing Then
                    _NumProcFilho_Acd_J = Me.TearOff.NumProcFilho_Acd
                End If
                Return _NumProcFilho_Acd_J
            End Get
        End Property

        Public ReadOnly Property NumParcFilho_Acd() As JoinCondition
            Get
                If _NumParcFilho_Acd_J Is Nothing Then
                    _NumParcFilho_Acd_J = Me.TearOff.NumParcFilho_Acd
                End If
                Return _NumParcFilho_Acd_J
            End Get
        End Property

        Public ReadOnly Property ObraFilho_Acd() As JoinCondition
            Get
                If _ObraFilho_Acd_J Is Nothing Then
                    _ObraFilho_Acd_J = Me.TearOff.ObraFilho_Acd
                End If
                Return _ObraFilho_Acd_J
            End Get
        End Property

        Public ReadOnly Property UsrCAd_Acd() As JoinCondition
            Get
                If _UsrCAd_Acd_J Is Nothing Then
                    _UsrCAd_Acd_J = Me.TearOff.UsrCAd_Acd
                End If
                Return _UsrCAd_Acd_J
            End Get
        End Property

        Public ReadOnly Property ModoOrigem_Acd() As JoinCondition
            Get
                If _ModoOrigem_Acd_J Is Nothing Then
                    _ModoOrigem_Acd_J = Me.TearOff.ModoOrigem_Acd
                End If
                Return _ModoOrigem_Acd_J
            End Get
        End Property

        Public ReadOnly Property DAtaCad_Acd() As JoinCondition
            Get
                If _DAtaCad_Acd_J Is Nothing Then
                    _DAtaCad_Acd_J = Me.TearOff.DAtaCad_Acd
                End If
                Return _DAtaCad_Acd_J
            End Get
        End Property

        Public ReadOnly Property Anexos_acd() As JoinCondition
            Get
                If _Anexos_acd_J Is Nothing Then
                    _Anexos_acd_J = Me.TearOff.Anexos_acd
                End If
                Return _Anexos_acd_J
            End Get
        End Property

        Public ReadOnly Property HistLanc_acd() As JoinCondition
            Get
                If _HistLanc_acd_J Is Nothing Then
                    _HistLanc_acd_J = Me.TearOff.HistLanc_acd
                End If
                Return _HistLanc_acd_J
            End Get
        End Property

        Public ReadOnly Property TipoAcrescDesc_acd() As JoinCondition
            Get
                If _TipoAcrescDesc_acd_J Is Nothing Then
                    _TipoAcrescDesc_acd_J = Me.TearOff.TipoAcrescDesc_acd
                End If
                Return _TipoAcrescDesc_acd_J
            End Get
        End Property

        Public ReadOnly Property DescCompensacao_acd() As JoinCondition
            Get
                If _DescCompensacao_acd_J Is Nothing Then
                    _DescCompensacao_acd_J = Me.TearOff.DescCompensacao_acd
                End If
                Return _DescCompensacao_acd_J
            End Get
        End Property

        Public ReadOnly Property NumDev_acd() As JoinCondition
            Get
                If _NumDev_acd_J Is Nothing Then
                    _NumDev_acd_J = Me.TearOff.NumDev_acd
                End If
                Return _NumDev_acd_J
            End Get
        End Property

        Public ReadOnly Property NumEdm_acd() As JoinCondition
            Get
                If _NumEdm_acd_J Is Nothing Then
                    _NumEdm_acd_J = Me.TearOff.NumEdm_acd
                End If
                Return _NumEdm_acd_J
            End Get
        End Property

        Public ReadOnly Property CalcDesc_acd() As JoinCondition
            Get
                If _CalcDesc_acd_J Is Nothing Then
                    _CalcDesc_acd_J = Me.TearOff.CalcDesc_acd
                End If
                Return _CalcDesc_acd_J
            End Get
        End Property

        ''' <summary>
        ''' Looks up the condition by bare column name and creates it only when it is absent.
        ''' Unlike the where and aggregate tear-offs, repeated reads do not add duplicates. New
        ''' conditions carry the literal "AcrescDesc_Proc", the same text that New assigns to
        ''' QuerySource, so a table rename has to change both.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' The tear-off holds the JoinParameter itself, so it does not depend on the JoinClause
            ''' that created it.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    ' The key is the ColumnNames constant, which equals the parameter name
                    ' without "@". AddJoinCondition with no FromJoinClause uses the same key.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_acd) Then
                        ' An existing condition under this key is returned as is, whatever operand
                        ' it now carries.
                        condicao = _clause.JoinConditions(ColumnNames.Empresa_acd)
                    Else
                        ' New conditions use Operand.Equal, and the table literal is passed as the
                        ' last argument.
                        condicao = New JoinCondition(ColumnNames.Empresa_acd, Parameters.Empresa_acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        ' Added to the JoinParameter so that the next read, through any wrapper,
                        ' finds it under ColumnNames.Empresa_acd.
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Numero_acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Numero_acd) Then
                        condicao = _clause.JoinConditions(ColumnNames.Numero_acd)
                    Else
                        condicao = New JoinCondition(ColumnNames.Numero_acd, Parameters.Numero_acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumProc_acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumProc_acd) Then
                        condicao = _clause.JoinConditions(ColumnNames.NumProc_acd)
                    Else
                        condicao = New JoinCondition(ColumnNames.NumProc_acd, Parameters.NumProc_acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumParc_acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumParc_acd) Then
                        condicao = _clause.JoinConditions(ColumnNames.NumParc_acd)
                    Else
                        condicao = New JoinCondition(ColumnNames.NumParc_acd, Parameters.NumParc_acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Obra_acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_acd) Then
                        condicao = _clause.JoinConditions(ColumnNames.Obra_acd)
                    Else
                        ' Example: after this read, AddJoinCondition(Nothing, Parameters.Obra_acd)
                        ' builds the key Obra_acd, finds this same condition and returns it
                        ' instead of adding another.
                        condicao = New JoinCondition(ColumnNames.Obra_acd, Parameters.Obra_acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Tipo_acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_acd) Then
                        condicao = _clause.JoinConditions(ColumnNames.Tipo_acd)
                    Else
                        condicao = New JoinCondition(ColumnNames.Tipo_acd, Parameters.Tipo_acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Modo_acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Modo_acd) Then
                        condicao = _clause.JoinConditions(ColumnNames.Modo_acd)
                    Else
                        condicao = New JoinCondition(ColumnNames.Modo_acd, Parameters.Modo_acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Descricao_acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_acd) Then
                        condicao = _clause.JoinConditions(ColumnNames.Descricao_acd)
                    Else
                        condicao = New JoinCondition(ColumnNames.Descricao_acd, Parameters.Descricao_acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Valor_acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Valor_acd) Then
                        condicao = _clause.JoinConditions(ColumnNames.Valor_acd)
                    Else
                        condicao = New JoinCondition(ColumnNames.Valor_acd, Parameters.Valor_acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Data_acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Data_acd) Then
                        condicao = _clause.JoinConditions(ColumnNames.Data_acd)
                    Else
                        condicao = New JoinCondition(ColumnNames.Data_acd, Parameters.Data_acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Cap_acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Cap_acd) Then
                        condicao = _clause.JoinConditions(ColumnNames.Cap_acd)
                    Else
                        condicao = New JoinCondition(ColumnNames.Cap_acd, Parameters.Cap_acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumProcFilho_Acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumProcFilho_Acd) Then
                        condicao = _clause.JoinConditions(ColumnNames.NumProcFilho_Acd)
                    Else
                        condicao = New JoinCondition(ColumnNames.NumProcFilho_Acd, Parameters.NumProcFilho_Acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumParcFilho_Acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumParcFilho_Acd) Then
                        condicao = _clause.JoinConditions(ColumnNames.NumParcFilho_Acd)
                    Else
                        condicao = New JoinCondition(ColumnNames.NumParcFilho_Acd, Parameters.NumParcFilho_Acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property ObraFilho_Acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ObraFilho_Acd) Then
                        condicao = _clause.JoinConditions(ColumnNames.ObraFilho_Acd)
                    Else
                        condicao = New JoinCondition(ColumnNames.ObraFilho_Acd, Parameters.ObraFilho_Acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property UsrCAd_Acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCAd_Acd) Then
                        condicao = _clause.JoinConditions(ColumnNames.UsrCAd_Acd)
                    Else
                        condicao = New JoinCondition(ColumnNames.UsrCAd_Acd, Parameters.UsrCAd_Acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property ModoOrigem_Acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ModoOrigem_Acd) Then
                        condicao = _clause.JoinConditions(ColumnNames.ModoOrigem_Acd)
                    Else
                        condicao = New JoinCondition(ColumnNames.ModoOrigem_Acd, Parameters.ModoOrigem_Acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property DAtaCad_Acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DAtaCad_Acd) Then
                        condicao = _clause.JoinConditions(ColumnNames.DAtaCad_Acd)
                    Else
                        condicao = New JoinCondition(ColumnNames.DAtaCad_Acd, Parameters.DAtaCad_Acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Anexos_acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_acd) Then
                        condicao = _clause.JoinConditions(ColumnNames.Anexos_acd)
                    Else
                        condicao = New JoinCondition(ColumnNames.Anexos_acd, Parameters.Anexos_acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property HistLanc_acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.HistLanc_acd) Then
                        condicao = _clause.JoinConditions(ColumnNames.HistLanc_acd)
                    Else
                        condicao = New JoinCondition(ColumnNames.HistLanc_acd, Parameters.HistLanc_acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property TipoAcrescDesc_acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoAcrescDesc_acd) Then
                        condicao = _clause.JoinConditions(ColumnNames.TipoAcrescDesc_acd)
                    Else
                        condicao = New JoinCondition(ColumnNames.TipoAcrescDesc_acd, Parameters.TipoAcrescDesc_acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property DescCompensacao_acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DescCompensacao_acd) Then
                        condicao = _clause.JoinConditions(ColumnNames.DescCompensacao_acd)
                    Else
                        condicao = New JoinCondition(ColumnNames.DescCompensacao_acd, Parameters.DescCompensacao_acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumDev_acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumDev_acd) Then
                        condicao = _clause.JoinConditions(ColumnNames.NumDev_acd)
                    Else
                        condicao = New JoinCondition(ColumnNames.NumDev_acd, Parameters.NumDev_acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumEdm_acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumEdm_acd) Then
                        condicao = _clause.JoinConditions(ColumnNames.NumEdm_acd)
                    Else
                        condicao = New JoinCondition(ColumnNames.NumEdm_acd, Parameters.NumEdm_acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property CalcDesc_acd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CalcDesc_acd) Then
                        condicao = _clause.JoinConditions(ColumnNames.CalcDesc_acd)
                    Else
                        condicao = New JoinCondition(ColumnNames.CalcDesc_acd, Parameters.CalcDesc_acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcrescDesc_Proc")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            ''' <summary>
            ''' Set once by the constructor and never replaced.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Per-wrapper caches for the condition properties. ClearJoinConditions resets them.
        ''' </summary>
        Private _Empresa_acd_J As JoinCondition = Nothing
        Private _Numero_acd_J As JoinCondition = Nothing
        Private _NumProc_acd_J As JoinCondition = Nothing
        Private _NumParc_acd_J As JoinCondition = Nothing
        Private _Obra_acd_J As JoinCondition = Nothing
        Private _Tipo_acd_J As JoinCondition = Nothing
        Private _Modo_acd_J As JoinCondition = Nothing
        Private _Descricao_acd_J As JoinCondition = Nothing
        Private _Valor_acd_J As JoinCondition = Nothing
        Private _Data_acd_J As JoinCondition = Nothing
        Private _Cap_acd_J As JoinCondition = Nothing
        Private _NumProcFilho_Acd_J As JoinCondition = Nothing
        Private _NumParcFilho_Acd_J As JoinCondition = Nothing
        Private _ObraFilho_Acd_J As JoinCondition = Nothing
        Private _UsrCAd_Acd_J As JoinCondition = Nothing
        Private _ModoOrigem_Acd_J As JoinCondition = Nothing
        Private _DAtaCad_Acd_J As JoinCondition = Nothing
        Private _Anexos_acd_J As JoinCondition = Nothing
        Private _HistLanc_acd_J As JoinCondition = Nothing
        Private _TipoAcrescDesc_acd_J As JoinCondition = Nothing
        Private _DescCompensacao_acd_J As JoinCondition = Nothing
        Private _NumDev_acd_J As JoinCondition = Nothing
        Private _NumEdm_acd_J As JoinCondition = Nothing
        Private _CalcDesc_acd_J As JoinCondition = Nothing
        ''' <summary>
        ''' The JoinParameter this wrapper acts on. AddJoinCondition also reads this field from
        ''' another JoinClause passed as FromJoinClause, to get that join's alias.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Built on first read of TearOff and then kept.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

    End Class

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Parameter definitions. Each name keeps the "@" prefix. GetInsertCommand and
    ''' AddJoinCondition strip it to get the column name, so the text after "@" must equal the
    ''' column name. The declared types follow the typed properties: SmallInt for Int16, Int for
    ''' Int32, TinyInt for Byte, Bit for Boolean, DateTime for DateTime and VarChar for String.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Every property in this class calls CriaADODBAParameter again on each read; nothing is
        ''' cached here.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_acd As Parameter
            Get

                ' Empresa_acd is SmallInt here and Int16 in its property, so both accept
                ' -32768 to 32767.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_acd", System.Data.SqlDbType.SmallInt, Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property Numero_acd As Parameter
            Get

                ' Numero_acd is Int here and Int32 in its property, so both accept -2147483648 to
                ' 2147483647.
                Return UAUADODBUtil.CriaADODBAParameter("@Numero_acd", System.Data.SqlDbType.Int, Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property NumProc_acd As Parameter
            Get

                ' NumProc_acd uses the same Int and Int32 pairing as Numero_acd.
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_acd", System.Data.SqlDbType.Int, Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property NumParc_acd As Parameter
            Get

                ' NumParc_acd is SmallInt here and Int16 in its property, while
                ' NumParcFilho_Acd below is Int.
                Return UAUADODBUtil.CriaADODBAParameter("@NumParc_acd", System.Data.SqlDbType.SmallInt, Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_acd As Parameter
            Get

                ' Obra_acd is declared with size 5, the same size as ObraFilho_Acd.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_acd", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_acd As Parameter
            Get

                ' Tipo_acd is TinyInt here and Byte in its property, so both accept 0 to 255.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_acd", System.Data.SqlDbType.TinyInt, Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property Modo_acd As Parameter
            Get

                ' Modo_acd is TinyInt here and Byte in its property, so both accept 0 to 255.
                Return UAUADODBUtil.CriaADODBAParameter("@Modo_acd", System.Data.SqlDbType.TinyInt, Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_acd As Parameter
            Get

                ' Descricao_acd is declared with size 150.
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_acd", System.Data.SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_acd As Parameter
            Get

                ' This is the only parameter declared with an ADO DataTypeEnum instead of
                ' SqlDbType, with 18 and 6 as extra arguments. Its property is a Double.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_acd", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Data_acd As Parameter
            Get

                ' Data_acd is DateTime, paired with a DateTime property; a null value is stored
                ' through SetColumnNull rather than as a special date.
                Return UAUADODBUtil.CriaADODBAParameter("@Data_acd", System.Data.SqlDbType.DateTime, Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property Cap_acd As Parameter
            Get

                ' Cap_acd is declared with size 30.
                Return UAUADODBUtil.CriaADODBAParameter("@Cap_acd", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property NumProcFilho_Acd As Parameter
            Get

                ' NumProcFilho_Acd, like NumProc_acd, is Int with an Int32 property.
                Return UAUADODBUtil.CriaADODBAParameter("@NumProcFilho_Acd", System.Data.SqlDbType.Int, Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property NumParcFilho_Acd As Parameter
            Get

                ' NumParcFilho_Acd is Int here and Int32 in its property, unlike NumParc_acd,
                ' which is SmallInt and Int16.
                Return UAUADODBUtil.CriaADODBAParameter("@NumParcFilho_Acd", System.Data.SqlDbType.Int, Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property ObraFilho_Acd As Parameter
            Get

                ' ObraFilho_Acd has the same declared VarChar size as the key column Obra_acd.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraFilho_Acd", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCAd_Acd As Parameter
            Get

                ' UsrCAd_Acd is declared with size 8.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCAd_Acd", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property ModoOrigem_Acd As Parameter
            Get

                ' ModoOrigem_Acd is TinyInt with a Byte property; AddNew and GetInfoData copy it
                ' without a null check.
                Return UAUADODBUtil.CriaADODBAParameter("@ModoOrigem_Acd", System.Data.SqlDbType.TinyInt, Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property DAtaCad_Acd As Parameter
            Get

                ' DAtaCad_Acd is DateTime like Data_acd, and it is one of the three fields
                ' ValidaDadosNotNull requires.
                Return UAUADODBUtil.CriaADODBAParameter("@DAtaCad_Acd", System.Data.SqlDbType.DateTime, Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_acd As Parameter
            Get

                ' Anexos_acd is TinyInt with a Byte property, 0 to 255.
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_acd", System.Data.SqlDbType.TinyInt, Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property HistLanc_acd As Parameter
            Get

                ' HistLanc_acd is declared with size 500, the largest text column here.
                Return UAUADODBUtil.CriaADODBAParameter("@HistLanc_acd", System.Data.SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property TipoAcrescDesc_acd As Parameter
            Get

                ' TipoAcrescDesc_acd is TinyInt with a Byte property; AddNew and GetInfoData copy
                ' it without a null check.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoAcrescDesc_acd", System.Data.SqlDbType.TinyInt, Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property DescCompensacao_acd As Parameter
            Get

                ' DescCompensacao_acd is Bit here and Boolean in its property.
                Return UAUADODBUtil.CriaADODBAParameter("@DescCompensacao_acd", System.Data.SqlDbType.Bit, Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property NumDev_acd As Parameter
            Get

                ' NumDev_acd is Int with an Int32 property.
                Return UAUADODBUtil.CriaADODBAParameter("@NumDev_acd", System.Data.SqlDbType.Int, Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property NumEdm_acd As Parameter
            Get

                ' NumEdm_acd is Int with an Int32 property, the same as NumDev_acd.
                Return UAUADODBUtil.CriaADODBAParameter("@NumEdm_acd", System.Data.SqlDbType.Int, Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property CalcDesc_acd As Parameter
            Get

                ' CalcDesc_acd is TinyInt with a Byte property, and it is the last parameter
                ' CreateParameters appends.
                Return UAUADODBUtil.CriaADODBAParameter("@CalcDesc_acd", System.Data.SqlDbType.TinyInt, Nothing)
            End Get
        End Property

    End Class

#End Region

#Region "Properties"
    ''' <summary>
    ''' The typed accessors read and write the current row's column through GetField, which
    ''' receives both the Field slot from MyFields and the column name. Each property type must
    ''' stay in step with the matching declaration in Parameters.
    ''' </summary>
    Public Overridable Property Empresa_acd As System.Int16
        Get
            ' When null and a stored value must be told apart, test IsColumnNull first. AddNew
            ' and GetInfoData do this for the optional columns.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_acd, _AcrescDesc_Proc.ColumnNames.Empresa_acd))
        End Get
        Set
            ' The setter goes through the same GetField lookup as the getter, then SetShort writes
            ' the Int16 to the current row.
            MyBase.SetShort(MyBase.GetField(fields.Empresa_acd, _AcrescDesc_Proc.ColumnNames.Empresa_acd), Value)
        End Set

    End Property

    Public Overridable Property Numero_acd As System.Int32
        Get
            ' The property is Overridable, and AddNew and GetInfoData reach it through Me, so an
            ' override in a derived class takes part in both.
            Return MyBase.GetInteger(MyBase.GetField(fields.Numero_acd, _AcrescDesc_Proc.ColumnNames.Numero_acd))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.Numero_acd, _AcrescDesc_Proc.ColumnNames.Numero_acd), Value)
        End Set

    End Property

    Public Overridable Property NumProc_acd As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_acd, _AcrescDesc_Proc.ColumnNames.NumProc_acd))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumProc_acd, _AcrescDesc_Proc.ColumnNames.NumProc_acd), Value)
        End Set

    End Property

    Public Overridable Property NumParc_acd As System.Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumParc_acd, _AcrescDesc_Proc.ColumnNames.NumParc_acd))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(fields.NumParc_acd, _AcrescDesc_Proc.ColumnNames.NumParc_acd), Value)
        End Set

    End Property

    Public Overridable Property Obra_acd As System.String
        Get
            ' This getter does not test IsColumnNull first. s_Obra_acd does, so a caller that must
            ' tell a null key from a value should read that property or IsColumnNull.
            Return MyBase.GetString(MyBase.GetField(fields.Obra_acd, _AcrescDesc_Proc.ColumnNames.Obra_acd))
        End Get
        Set
            ' There is no length check here; the size of 5 is declared only on the parameter.
            MyBase.SetString(MyBase.GetField(fields.Obra_acd, _AcrescDesc_Proc.ColumnNames.Obra_acd), Value)
        End Set

    End Property

    Public Overridable Property Tipo_acd As System.Byte
        Get
            ' GetByte returns Tipo_acd as a Byte, the same type LoadByPrimaryKey takes for this
            ' key column.
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_acd, _AcrescDesc_Proc.ColumnNames.Tipo_acd))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.Tipo_acd, _AcrescDesc_Proc.ColumnNames.Tipo_acd), Value)
        End Set

    End Property

    Public Overridable Property Modo_acd As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Modo_acd, _AcrescDesc_Proc.ColumnNames.Modo_acd))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.Modo_acd, _AcrescDesc_Proc.ColumnNames.Modo_acd), Value)
        End Set

    End Property

    Public Overridable Property Descricao_acd As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_acd, _AcrescDesc_Proc.ColumnNames.Descricao_acd))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.Descricao_acd, _AcrescDesc_Proc.ColumnNames.Descricao_acd), Value)
        End Set

    End Property

    ''' <summary>
    ''' Valor_acd is held as a Double, matching the adDouble parameter.
    ''' </summary>
    Public Overridable Property Valor_acd As System.Double
        Get
            ' GetDouble returns the value as a Double, the same type as the adDouble parameter.
            Return MyBase.GetDouble(MyBase.GetField(fields.Valor_acd, _AcrescDesc_Proc.ColumnNames.Valor_acd))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(fields.Valor_acd, _AcrescDesc_Proc.ColumnNames.Valor_acd), Value)
        End Set

    End Property

    Public Overridable Property Data_acd As System.DateTime
        Get
            ' The DateTime read here is the one s_Data_acd formats through GetDateTimeAsString
            ' when the column is not null.
            Return MyBase.GetDateTime(MyBase.GetField(fields.Data_acd, _AcrescDesc_Proc.ColumnNames.Data_acd))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.Data_acd, _AcrescDesc_Proc.ColumnNames.Data_acd), Value)
        End Set

    End Property

    Public Overridable Property Cap_acd As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Cap_acd, _AcrescDesc_Proc.ColumnNames.Cap_acd))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.Cap_acd, _AcrescDesc_Proc.ColumnNames.Cap_acd), Value)
        End Set

    End Property

    Public Overridable Property NumProcFilho_Acd As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProcFilho_Acd, _AcrescDesc_Proc.ColumnNames.NumProcFilho_Acd))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumProcFilho_Acd, _AcrescDesc_Proc.ColumnNames.NumProcFilho_Acd), Value)
        End Set

    End Property

    Public Overridable Property NumParcFilho_Acd As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParcFilho_Acd, _AcrescDesc_Proc.ColumnNames.NumParcFilho_Acd))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumParcFilho_Acd, _AcrescDesc_Proc.ColumnNames.NumParcFilho_Acd), Value)
        End Set

    End Property

    Public Overridable Property ObraFilho_Acd As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraFilho_Acd, _AcrescDesc_Proc.ColumnNames.ObraFilho_Acd))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.ObraFilho_Acd, _AcrescDesc_Proc.ColumnNames.ObraFilho_Acd), Value)
        End Set

    End Property

    Public Overridable Property UsrCAd_Acd As System.String
        Get
            ' UsrCAd_Acd is read as text and written by AddNew without a null check, after
            ' validation has required it on the info object.
            Return MyBase.GetString(MyBase.GetField(fields.UsrCAd_Acd, _AcrescDesc_Proc.ColumnNames.UsrCAd_Acd))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.UsrCAd_Acd, _AcrescDesc_Proc.ColumnNames.UsrCAd_Acd), Value)
        End Set

    End Property

    Public Overridable Property ModoOrigem_Acd As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.ModoOrigem_Acd, _AcrescDesc_Proc.ColumnNames.ModoOrigem_Acd))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.ModoOrigem_Acd, _AcrescDesc_Proc.ColumnNames.ModoOrigem_Acd), Value)
        End Set

    End Property

    Public Overridable Property DAtaCad_Acd As System.DateTime
        Get
            ' DAtaCad_Acd is read the same way as Data_acd, through GetDateTime and its own Field
            ' slot.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DAtaCad_Acd, _AcrescDesc_Proc.ColumnNames.DAtaCad_Acd))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DAtaCad_Acd, _AcrescDesc_Proc.ColumnNames.DAtaCad_Acd), Value)
        End Set

    End Property

    Public Overridable Property Anexos_acd As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_acd, _AcrescDesc_Proc.ColumnNames.Anexos_acd))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.Anexos_acd, _AcrescDesc_Proc.ColumnNames.Anexos_acd), Value)
        End Set

    End Property

    Public Overridable Property HistLanc_acd As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.HistLanc_acd, _AcrescDesc_Proc.ColumnNames.HistLanc_acd))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.HistLanc_acd, _AcrescDesc_Proc.ColumnNames.HistLanc_acd), Value)
        End Set

    End Property

    Public Overridable Property TipoAcrescDesc_acd As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoAcrescDesc_acd, _AcrescDesc_Proc.ColumnNames.TipoAcrescDesc_acd))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.TipoAcrescDesc_acd, _AcrescDesc_Proc.ColumnNames.TipoAcrescDesc_acd), Value)
        End Set

    End Property

    ''' <summary>
    ''' DescCompensacao_acd is held as a Boolean, matching the Bit parameter.
    ''' </summary>
    Public Overridable Property DescCompensacao_acd As System.Boolean
        Get
            ' GetBoolean returns the Bit column as a Boolean.
            Return MyBase.GetBoolean(MyBase.GetField(fields.DescCompensacao_acd, _AcrescDesc_Proc.ColumnNames.DescCompensacao_acd))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(fields.DescCompensacao_acd, _AcrescDesc_Proc.ColumnNames.DescCompensacao_acd), Value)
        End Set

    End Property

    Public Overridable Property NumDev_acd As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumDev_acd, _AcrescDesc_Proc.ColumnNames.NumDev_acd))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumDev_acd, _AcrescDesc_Proc.ColumnNames.NumDev_acd), Value)
        End Set

    End Property

    Public Overridable Property NumEdm_acd As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumEdm_acd, _AcrescDesc_Proc.ColumnNames.NumEdm_acd))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumEdm_acd, _AcrescDesc_Proc.ColumnNames.NumEdm_acd), Value)
        End Set

    End Property

    Public Overridable Property CalcDesc_acd As System.Byte
        Get
            ' CalcDesc_acd is read as a Byte, matching its TinyInt parameter.
            Return MyBase.GetByte(MyBase.GetField(fields.CalcDesc_acd, _AcrescDesc_Proc.ColumnNames.CalcDesc_acd))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.CalcDesc_acd, _AcrescDesc_Proc.ColumnNames.CalcDesc_acd), Value)
        End Set

    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' Text view of the column. A null column reads as String.Empty, and writing String.Empty
    ''' stores a null, so an empty string and a null cannot be told apart through these
    ''' properties. Any other text goes through SetShortAsString and then the typed setter.
    ''' </summary>
    Public Overridable Property s_Empresa_acd As System.String
        Get
            ' IsColumnNull is checked first, so a null never reaches GetShortAsString and a null
            ' column reads as String.Empty.
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.Empresa_acd) Then
                Return String.Empty
            Else

                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_acd, _AcrescDesc_Proc.ColumnNames.Empresa_acd))

            End If
        End Get
        Set

            ' Under VB string comparison, Nothing also equals String.Empty, so assigning
            ' Nothing stores a null as well. Only an exactly empty value maps to null; " " is
            ' passed on to the conversion.
            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.Empresa_acd)
            Else
                ' SetShortAsString turns the text into an Int16 that then goes through the typed
                ' Empresa_acd setter, so an override of that setter also applies here.
                Me.Empresa_acd = MyBase.SetShortAsString(value)
            End If
        End Set

    End Property
    Public Overridable Property s_Numero_acd As System.String
        Get
            ' Same null test as s_Empresa_acd, here before GetIntegerAsString formats the Int32.
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.Numero_acd) Then
                Return String.Empty
            Else

                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Numero_acd, _AcrescDesc_Proc.ColumnNames.Numero_acd))

            End If
        End Get
        Set

            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.Numero_acd)
            Else
                Me.Numero_acd = MyBase.SetIntegerAsString(value)
            End If
        End Set

    End Property
    Public Overridable Property s_NumProc_acd As System.String
        Get
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.NumProc_acd) Then
                Return String.Empty
            Else

                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_acd, _AcrescDesc_Proc.ColumnNames.NumProc_acd))

            End If
        End Get
        Set

            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.NumProc_acd)
            Else
                Me.NumProc_acd = MyBase.SetIntegerAsString(value)
            End If
        End Set

    End Property
    Public Overridable Property s_NumParc_acd As System.String
        Get
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.NumParc_acd) Then
                Return String.Empty
            Else

                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumParc_acd, _AcrescDesc_Proc.ColumnNames.NumParc_acd))

            End If
        End Get
        Set

            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.NumParc_acd)
            Else
                ' Non-empty text goes through SetShortAsString and then the typed NumParc_acd
                ' setter, the same route as s_Empresa_acd.
                Me.NumParc_acd = MyBase.SetShortAsString(value)
            End If
        End Set

    End Property
    Public Overridable Property s_Obra_acd As System.String
        Get
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.Obra_acd) Then
                Return String.Empty
            Else

                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_acd, _AcrescDesc_Proc.ColumnNames.Obra_acd))

            End If
        End Get
        Set

            ' Obra_acd is part of the key, so assigning an empty string here leaves a key
            ' column null.
            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.Obra_acd)
            Else
                Me.Obra_acd = MyBase.SetStringAsString(value)
            End If
        End Set

    End Property
    Public Overridable Property s_Tipo_acd As System.String
        Get
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.Tipo_acd) Then
                Return String.Empty
            Else

                ' Tipo_acd is formatted through GetByteAsString once the null test has passed.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_acd, _AcrescDesc_Proc.ColumnNames.Tipo_acd))

            End If
        End Get
        Set

            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.Tipo_acd)
            Else
                Me.Tipo_acd = MyBase.SetByteAsString(value)
            End If
        End Set

    End Property
    Public Overridable Property s_Modo_acd As System.String
        Get
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.Modo_acd) Then
                Return String.Empty
            Else

                Return MyBase.GetByteAsString(MyBase.GetField(fields.Modo_acd, _AcrescDesc_Proc.ColumnNames.Modo_acd))

            End If
        End Get
        Set

            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.Modo_acd)
            Else
                Me.Modo_acd = MyBase.SetByteAsString(value)
            End If
        End Set

    End Property
    Public Overridable Property s_Descricao_acd As System.String
        Get
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.Descricao_acd) Then
                Return String.Empty
            Else

                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_acd, _AcrescDesc_Proc.ColumnNames.Descricao_acd))

            End If
        End Get
        Set

            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.Descricao_acd)
            Else
                Me.Descricao_acd = MyBase.SetStringAsString(value)
            End If
        End Set

    End Property
    Public Overridable Property s_Valor_acd As System.String
        Get
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.Valor_acd) Then
                Return String.Empty
            Else

                ' Valor_acd is formatted through GetDoubleAsString, and only a null column yields
                ' String.Empty.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_acd, _AcrescDesc_Proc.ColumnNames.Valor_acd))

            End If
        End Get
        Set

            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.Valor_acd)
            Else
                ' Non-empty text is converted by SetDoubleAsString before it reaches the
                ' Double property.
                Me.Valor_acd = MyBase.SetDoubleAsString(value)
            End If
        End Set

    End Property
    Public Overridable Property s_Data_acd As System.String
        Get
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.Data_acd) Then
                Return String.Empty
            Else

                ' Data_acd is formatted through GetDateTimeAsString once the null test has passed.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_acd, _AcrescDesc_Proc.ColumnNames.Data_acd))

            End If
        End Get
        Set

            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.Data_acd)
            Else
                Me.Data_acd = MyBase.SetDateTimeAsString(value)
            End If
        End Set

    End Property
    Public Overridable Property s_Cap_acd As System.String
        Get
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.Cap_acd) Then
                Return String.Empty
            Else

                Return MyBase.GetStringAsString(MyBase.GetField(fields.Cap_acd, _AcrescDesc_Proc.ColumnNames.Cap_acd))

            End If
        End Get
        Set

            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.Cap_acd)
            Else
                Me.Cap_acd = MyBase.SetStringAsString(value)
            End If
        End Set

    End Property
    Public Overridable Property s_NumProcFilho_Acd As System.String
        Get
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.NumProcFilho_Acd) Then
                Return String.Empty
            Else

                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProcFilho_Acd, _AcrescDesc_Proc.ColumnNames.NumProcFilho_Acd))

            End If
        End Get
        Set

            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.NumProcFilho_Acd)
            Else
                Me.NumProcFilho_Acd = MyBase.SetIntegerAsString(value)
            End If
        End Set

    End Property
    Public Overridable Property s_NumParcFilho_Acd As System.String
        Get
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.NumParcFilho_Acd) Then
                Return String.Empty
            Else

                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcFilho_Acd, _AcrescDesc_Proc.ColumnNames.NumParcFilho_Acd))

            End If
        End Get
        Set

            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.NumParcFilho_Acd)
            Else
                Me.NumParcFilho_Acd = MyBase.SetIntegerAsString(value)
            End If
        End Set

    End Property
    Public Overridable Property s_ObraFilho_Acd As System.String
        Get
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.ObraFilho_Acd) Then
                Return String.Empty
            Else

                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraFilho_Acd, _AcrescDesc_Proc.ColumnNames.ObraFilho_Acd))

            End If
        End Get
        Set

            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.ObraFilho_Acd)
            Else
                Me.ObraFilho_Acd = MyBase.SetStringAsString(value)
            End If
        End Set

    End Property
    Public Overridable Property s_UsrCAd_Acd As System.String
        Get
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.UsrCAd_Acd) Then
                Return String.Empty
            Else

                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCAd_Acd, _AcrescDesc_Proc.ColumnNames.UsrCAd_Acd))

            End If
        End Get
        Set

            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.UsrCAd_Acd)
            Else
                ' UsrCAd_Acd is one of the fields ValidaDadosNotNull requires on the info
                ' object, yet an empty string still stores a null here.
                Me.UsrCAd_Acd = MyBase.SetStringAsString(value)
            End If
        End Set

    End Property
    Public Overridable Property s_ModoOrigem_Acd As System.String
        Get
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.ModoOrigem_Acd) Then
                Return String.Empty
            Else

                Return MyBase.GetByteAsString(MyBase.GetField(fields.ModoOrigem_Acd, _AcrescDesc_Proc.ColumnNames.ModoOrigem_Acd))

            End If
        End Get
        Set

            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.ModoOrigem_Acd)
            Else
                Me.ModoOrigem_Acd = MyBase.SetByteAsString(value)
            End If
        End Set

    End Property
    Public Overridable Property s_DAtaCad_Acd As System.String
        Get
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.DAtaCad_Acd) Then
                Return String.Empty
            Else

                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DAtaCad_Acd, _AcrescDesc_Proc.ColumnNames.DAtaCad_Acd))

            End If
        End Get
        Set

            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.DAtaCad_Acd)
            Else
                ' DAtaCad_Acd is converted from text by SetDateTimeAsString. An empty value
                ' stores a null rather than a zero date.
                Me.DAtaCad_Acd = MyBase.SetDateTimeAsString(value)
            End If
        End Set

    End Property
    Public Overridable Property s_Anexos_acd As System.String
        Get
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.Anexos_acd) Then
                Return String.Empty
            Else

                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_acd, _AcrescDesc_Proc.ColumnNames.Anexos_acd))

            End If
        End Get
        Set

            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.Anexos_acd)
            Else
                Me.Anexos_acd = MyBase.SetByteAsString(value)
            End If
        End Set

    End Property
    Public Overridable Property s_HistLanc_acd As System.String
        Get
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.HistLanc_acd) Then
                Return String.Empty
            Else

                Return MyBase.GetStringAsString(MyBase.GetField(fields.HistLanc_acd, _AcrescDesc_Proc.ColumnNames.HistLanc_acd))

            End If
        End Get
        Set

            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.HistLanc_acd)
            Else
                Me.HistLanc_acd = MyBase.SetStringAsString(value)
            End If
        End Set

    End Property
    Public Overridable Property s_TipoAcrescDesc_acd As System.String
        Get
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.TipoAcrescDesc_acd) Then
                Return String.Empty
            Else

                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoAcrescDesc_acd, _AcrescDesc_Proc.ColumnNames.TipoAcrescDesc_acd))

            End If
        End Get
        Set

            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.TipoAcrescDesc_acd)
            Else
                Me.TipoAcrescDesc_acd = MyBase.SetByteAsString(value)
            End If
        End Set

    End Property
    Public Overridable Property s_DescCompensacao_acd As System.String
        Get
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.DescCompensacao_acd) Then
                Return String.Empty
            Else

                ' DescCompensacao_acd is formatted through GetBooleanAsString once the null test
                ' has passed.
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.DescCompensacao_acd, _AcrescDesc_Proc.ColumnNames.DescCompensacao_acd))

            End If
        End Get
        Set

            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.DescCompensacao_acd)
            Else
                ' Non-empty text is converted by SetBooleanAsString before it reaches the
                ' Boolean property.
                Me.DescCompensacao_acd = MyBase.SetBooleanAsString(value)
            End If
        End Set

    End Property
    Public Overridable Property s_NumDev_acd As System.String
        Get
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.NumDev_acd) Then
                Return String.Empty
            Else

                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumDev_acd, _AcrescDesc_Proc.ColumnNames.NumDev_acd))

            End If
        End Get
        Set

            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.NumDev_acd)
            Else
                Me.NumDev_acd = MyBase.SetIntegerAsString(value)
            End If
        End Set

    End Property
    Public Overridable Property s_NumEdm_acd As System.String
        Get
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.NumEdm_acd) Then
                Return String.Empty
            Else

                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEdm_acd, _AcrescDesc_Proc.ColumnNames.NumEdm_acd))

            End If
        End Get
        Set

            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.NumEdm_acd)
            Else
                Me.NumEdm_acd = MyBase.SetIntegerAsString(value)
            End If
        End Set

    End Property
    Public Overridable Property s_CalcDesc_acd As System.String
        Get
            If Me.IsColumnNull(_AcrescDesc_Proc.ColumnNames.CalcDesc_acd) Then
                Return String.Empty
            Else

                Return MyBase.GetByteAsString(MyBase.GetField(fields.CalcDesc_acd, _AcrescDesc_Proc.ColumnNames.CalcDesc_acd))

            End If
        End Get
        Set

            If (String.Empty = value) Then
                Me.SetColumnNull(_AcrescDesc_Proc.ColumnNames.CalcDesc_acd)
            Else
                ' Non-empty text becomes a Byte through SetByteAsString and then reaches the typed
                ' CalcDesc_acd setter.
                Me.CalcDesc_acd = MyBase.SetByteAsString(value)
            End If
        End Set

    End Property

#End Region

#Region "Fields"
    ''' <summary>
    ''' Holds one Field slot per column. Every typed and text accessor hands the slot to
    ''' GetField together with the column name.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Declared without initializers, so each slot starts as Nothing.
        ''' </summary>
        Private _Empresa_acd As Field
        Private _Numero_acd As Field
        Private _NumProc_acd As Field
        Private _NumParc_acd As Field
        Private _Obra_acd As Field
        Private _Tipo_acd As Field
        Private _Modo_acd As Field
        Private _Descricao_acd As Field
        Private _Valor_acd As Field
        Private _Data_acd As Field
        Private _Cap_acd As Field
        Private _NumProcFilho_Acd As Field
        Private _NumParcFilho_Acd As Field
        Private _ObraFilho_Acd As Field
        Private _UsrCAd_Acd As Field
        Private _ModoOrigem_Acd As Field
        Private _DAtaCad_Acd As Field
        Private _Anexos_acd As Field
        Private _HistLanc_acd As Field
        Private _TipoAcrescDesc_acd As Field
        Private _DescCompensacao_acd As Field
        Private _NumDev_acd As Field
        Private _NumEdm_acd As Field
        Private _CalcDesc_acd As Field

        ''' <summary>
        ''' A plain get and set over _Empresa_acd; every accessor of that column passes this slot to
        ''' GetField.
        ''' </summary>
        Public Property Empresa_acd() As Field
            Get
                Return _Empresa_acd
            End Get
            Set(ByVal value As Field)
                _Empresa_acd = value
            End Set
        End Property

        Public Property Numero_acd() As Field
            Get
                Return _Numero_acd
            End Get
            Set(ByVal value As Field)
                _Numero_acd = value
            End Set
        End Property

        Public Property NumProc_acd() As Field
            Get
                Return _NumProc_acd
            End Get
            Set(ByVal value As Field)
                _NumProc_acd = value
            End Set
        End Property

        Public Property NumParc_acd() As Field
            Get
                Return _NumParc_acd
            End Get
            Set(ByVal value As Field)
                _NumParc_acd = value
            End Set
        End Property

        Public Property Obra_acd() As Field
            Get
                Return _Obra_acd
            End Get
            Set(ByVal value As Field)
                _Obra_acd = value
            End Set
        End Property

        Public Property Tipo_acd() As Field
            Get
                Return _Tipo_acd
            End Get
            Set(ByVal value As Field)
                _Tipo_acd = value
            End Set
        End Property

        Public Property Modo_acd() As Field
            Get
                Return _Modo_acd
            End Get
            Set(ByVal value As Field)
                _Modo_acd = value
            End Set
        End Property

        Public Property Descricao_acd() As Field
            Get
                Return _Descricao_acd
            End Get
            Set(ByVal value As Field)
                _Descricao_acd = value
            End Set
        End Property

        Public Property Valor_acd() As Field
            Get
                Return _Valor_acd
            End Get
            Set(ByVal value As Field)
                _Valor_acd = value
            End Set
        End Property

        Public Property Data_acd() As Field
            Get
                Return _Data_acd
            End Get
            Set(ByVal value As Field)
                _Data_acd = value
            End Set
        End Property

        Public Property Cap_acd() As Field
            Get
                Return _Cap_acd
            End Get
            Set(ByVal value As Field)
                _Cap_acd = value
            End Set
        End Property

        Public Property NumProcFilho_Acd() As Field
            Get
                Return _NumProcFilho_Acd
            End Get
            Set(ByVal value As Field)
                _NumProcFilho_Acd = value
            End Set
        End Property

        Public Property NumParcFilho_Acd() As Field
            Get
                Return _NumParcFilho_Acd
            End Get
            Set(ByVal value As Field)
                _NumParcFilho_Acd = value
            End Set
        End Property

        Public Property ObraFilho_Acd() As Field
            Get
                Return _ObraFilho_Acd
            End Get
            Set(ByVal value As Field)
                _ObraFilho_Acd = value
            End Set
        End Property

        Public Property UsrCAd_Acd() As Field
            Get
                Return _UsrCAd_Acd
            End Get
            Set(ByVal value As Field)
                _UsrCAd_Acd = value
            End Set
        End Property

        Public Property ModoOrigem_Acd() As Field
            Get
                Return _ModoOrigem_Acd
            End Get
            Set(ByVal value As Field)
                _ModoOrigem_Acd = value
            End Set
        End Property

        Public Property DAtaCad_Acd() As Field
            Get
                Return _DAtaCad_Acd
            End Get
            Set(ByVal value As Field)
                _DAtaCad_Acd = value
            End Set
        End Property

        Public Property Anexos_acd() As Field
            Get
                Return _Anexos_acd
            End Get
            Set(ByVal value As Field)
                _Anexos_acd = value
            End Set
        End Property

        Public Property HistLanc_acd() As Field
            Get
                Return _HistLanc_acd
            End Get
            Set(ByVal value As Field)
                _HistLanc_acd = value
            End Set
        End Property

        Public Property TipoAcrescDesc_acd() As Field
            Get
                Return _TipoAcrescDesc_acd
            End Get
            Set(ByVal value As Field)
                _TipoAcrescDesc_acd = value
            End Set
        End Property

        Public Property DescCompensacao_acd() As Field
            Get
                Return _DescCompensacao_acd
            End Get
            Set(ByVal value As Field)
                _DescCompensacao_acd = value
            End Set
        End Property

        Public Property NumDev_acd() As Field
            Get
                Return _NumDev_acd
            End Get
            Set(ByVal value As Field)
                _NumDev_acd = value
            End Set
        End Property

        Public Property NumEdm_acd() As Field
            Get
                Return _NumEdm_acd
            End Get
            Set(ByVal value As Field)
                _NumEdm_acd = value
            End Set
        End Property

        ''' <summary>
        ''' The last of the 24 slots, matching the last parameter in CreateParameters.
        ''' </summary>
        Public Property CalcDesc_acd() As Field
            Get
                Return _CalcDesc_acd
            End Get
            Set(ByVal value As Field)
                _CalcDesc_acd = value
            End Set
        End Property

    End Class
#End Region

End Class
