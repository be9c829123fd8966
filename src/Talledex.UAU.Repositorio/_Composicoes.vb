' Maps the Composicoes table onto an SqlClientEntity, so that rows can be loaded, read and written
' through typed properties, and supplies the insert, update and delete commands the base class
' asks for. Parameters is the single definition of each column's type and width, and its "@" names
' also give the insert its column list. CreateParameters fixes one parameter order that the insert
' and update commands share. Where, Aggregate and Joins are built on first access and register
' conditions on the entity's Query as a side effect of property reads, so their caches and the
' query have to be reset together. AddNew, Insert and Alter validate a ComposicoesInfo transfer
' object before anything changes, Delete calls the base delete and then drops the matching loaded
' row, and GetInfoData copies the current row back into a new transfer object.
Imports Talledex.UAU.DAL
Imports UAUADODB


''' <summary>
''' Abstract base for the Composicoes table entity. Every SQL statement it builds targets
''' QuerySource, every column is reached through the typed properties, and Cod_comp is the only key
''' column.
''' </summary>
Public MustInherit Class _Composicoes

    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds the Field slots that every typed property hands to GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and reused for the life of the entity.
    ''' </summary>
    Private _columnNamesCOM As ComposicoesColumnNames

    ''' <summary>
    ''' Only the table name is set here. The Where, Aggregate and Joins helpers and the COM
    ''' column-name object stay Nothing until first read. The MyFields slots object already exists,
    ''' because its field initializer runs before this body.
    ''' </summary>
    Public Sub New()
        ' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert, update and
        ' delete commands, and every Where registration. It has to be set before any of them runs.
        Me.QuerySource = "Composicoes"
    End Sub

    ''' <summary>
    ''' Kept as an override point only. AddNew(objComposicoesInfo) calls MyBase.AddNew directly, so
    ''' an override of this method is not reached from that overload.
    ''' </summary>
    Public Overrides Sub AddNew()
        ' Forwards to the base with nothing added. A caller using this overload gets a blank row
        ' and must fill Cod_comp itself, because no validation runs on this path.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no filter. The parameter list is Nothing because the
    ''' statement has no placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As System.Collections.Specialized.ListDictionary = Nothing
        ' The table name is concatenated without brackets here, so the text is SELECT * FROM
        ' Composicoes. The key load, the insert and the delete all bracket the same name. The
        ' Boolean from LoadFromSql is returned unchanged.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row whose Cod_comp equals the argument and returns the base loader's result.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Cod_comp As String) As Boolean
        ' The same dictionary feeds CriaDeclaracaoParametros and then LoadFromSql, so the
        ' parameter declared in the text and the one passed with the command come from one entry.
        Dim parametros As New System.Collections.Specialized.ListDictionary()
        Dim strWhere As String = ""

        ' The Parameter object from Parameters.Cod_comp is the dictionary key and the key value is
        ' its entry. CriaDeclaracaoParametros reads this list.
        parametros.Add(Parameters.Cod_comp, Cod_comp)

        ' Whatever CriaDeclaracaoParametros returns goes ahead of the SELECT. GetDeleteCommand
        ' uses the same order.
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' strWhere is still empty here, so this line ends with "WHERE ". The key condition is
        ' added on the Return line below, once GetWherePrimaryKey has run. Moving that call above
        ' this line would put the condition into the text twice.
        strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        ' The condition text comes from the base class.
        strWhere = MyBase.GetWherePrimaryKey()

        ' The final text is the CriaDeclaracaoParametros output, then SELECT * FROM [Composicoes]
        ' WHERE, then the base class's key condition. That condition has to refer to the Cod_comp
        ' parameter, the only one passed.
        Return MyBase.LoadFromSql(strSql & strWhere, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Builds the COM-visible column-name object once; later calls return the same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As ComposicoesColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New ComposicoesColumnNames()
        End If
        Return _columnNamesCOM
    End Function

#Region " Where Clause "

    ''' <summary>
    ''' Per-entity builder for equality filters. Each column property adds a WhereParameter to the
    ''' entity's Query under QuerySource. The cached properties here add a column once, while
    ''' TearOff adds a new one on every access.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity must not be Nothing, because every TearOff get dereferences its Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Only the reference is stored. Each registration reads entity.Query and
            ' entity.QuerySource at the moment of the get, so the table name in force at that time
            ' is the one used.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause and kept; it holds no per-column state of its own.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' Every cached column property below calls TearOff, so the first cached read of
                ' any column creates this instance if a caller has not already done so.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region " TearOff's class "

        ''' <summary>
        ''' Uncached variant. Every property get builds a new WhereParameter and adds it to the
        ''' query, so reading the same property twice adds two conditions on that column. Use it
        ''' when one column needs more than one condition.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter


            ''' <summary>
            ''' The tear-off holds its owning clause rather than the entity. As a nested class it
            ''' can read the clause's private _entity field directly, and every property below does.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Registration happens as a side effect of the get, before the caller receives the
            ''' object. The column name, parameter and Igual operand come from ColumnNames,
            ''' Parameters and the default operand.
            ''' </summary>
            Public ReadOnly Property Cod_comp() As WhereParameter
                Get
                    ' Parameters.Cod_comp builds a new Parameter on each read, so two gets of this
                    ' property produce two separate WhereParameter objects, each carrying its own
                    ' Parameter from a separate factory call.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_comp, Parameters.Cod_comp, WhereParameter.Operand.Igual)
                    ' Added under QuerySource, the same table name the loaders use.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller receives the same object that was passed to AddWhereParemeter,
                    ' and that is the object the cached Cod_comp property stores.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Uses the VarChar(255) parameter from Parameters.Descr_comp. Like the other tear-off
            ''' properties, it differs from Cod_comp only in the column name and parameter it
            ''' passes.
            ''' </summary>
            Public ReadOnly Property Descr_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_comp, Parameters.Descr_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Filters on the VarChar(5) Unid_comp parameter with Igual, the same operand every
            ''' tear-off property in this class uses.
            ''' </summary>
            Public ReadOnly Property Unid_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Unid_comp, Parameters.Unid_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The condition carries the adDouble parameter defined with 18 and 6, so the filter
            ''' value is bound as a Double, not as text.
            ''' </summary>
            Public ReadOnly Property Prod_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_comp, Parameters.Prod_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Obrig_comp is a TinyInt column, so the Igual test compares against a value from 0 to
            ''' 255.
            ''' </summary>
            Public ReadOnly Property Obrig_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obrig_comp, Parameters.Obrig_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same TinyInt definition as Obrig_comp. A read registers the condition even if the
            ''' caller then ignores the returned object.
            ''' </summary>
            Public ReadOnly Property Acab_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Acab_comp, Parameters.Acab_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The Custo_comp parameter is declared VarChar(1), so the filter compares against a
            ''' one-character value.
            ''' </summary>
            Public ReadOnly Property Custo_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Custo_comp, Parameters.Custo_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' TinyInt Status_comp, read on the entity as a Byte. The condition compares with
            ''' Igual.
            ''' </summary>
            Public ReadOnly Property Status_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_comp, Parameters.Status_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VarChar(8) UsrCad_comp. Reading this property inside a loop adds one condition per
            ''' iteration, because nothing here checks what is already registered.
            ''' </summary>
            Public ReadOnly Property UsrCad_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_comp, Parameters.UsrCad_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' TinyInt CivilPes_comp. To get a single condition, read WhereClause.CivilPes_comp
            ''' instead; it registers once until a reset.
            ''' </summary>
            Public ReadOnly Property CivilPes_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CivilPes_comp, Parameters.CivilPes_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' TinyInt AtInat_comp, one of the three columns AddNew copies without a null test.
            ''' </summary>
            Public ReadOnly Property AtInat_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_comp, Parameters.AtInat_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataCad_comp uses the DateTime parameter. With Igual, a value matches only rows that
            ''' hold that exact date and time.
            ''' </summary>
            Public ReadOnly Property DataCad_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_comp, Parameters.DataCad_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VarChar(8), the same definition as UsrCad_comp. A filter on each column gives two
            ''' separate entries in the query.
            ''' </summary>
            Public ReadOnly Property UsrAlt_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_comp, Parameters.UsrAlt_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DateTime DataAlt_comp. Two conditions on this column need two reads here, because
            ''' the cached property returns only the first object it registered.
            ''' </summary>
            Public ReadOnly Property DataAlt_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_comp, Parameters.DataAlt_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' TinyInt Anexos_Comp. The property name keeps the capital C of its column.
            ''' </summary>
            Public ReadOnly Property Anexos_Comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Comp, Parameters.Anexos_Comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VarChar(30) Categ_comp, registered under QuerySource like every condition in this
            ''' class.
            ''' </summary>
            Public ReadOnly Property Categ_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Categ_comp, Parameters.Categ_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VarChar(30) Cap_Comp, another column with a capital C in Comp. ColumnNames.Cap_Comp
            ''' supplies that exact text.
            ''' </summary>
            Public ReadOnly Property Cap_Comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_Comp, Parameters.Cap_Comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VarChar(8) NCM_comp, filtered with Igual.
            ''' </summary>
            Public ReadOnly Property NCM_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NCM_comp, Parameters.NCM_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VarChar(30) CapEstorno_comp. The parameter comes from a fresh Parameters call, so it
            ''' shares no object with the one CreateParameters appends to commands.
            ''' </summary>
            Public ReadOnly Property CapEstorno_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapEstorno_comp, Parameters.CapEstorno_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumApi_comp binds a SmallInt parameter, so the filter value has to fit in -32768 to
            ''' 32767.
            ''' </summary>
            Public ReadOnly Property NumApi_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumApi_comp, Parameters.NumApi_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumCsf_comp binds the Int parameter. The condition is created and registered before
            ''' the caller sees it.
            ''' </summary>
            Public ReadOnly Property NumCsf_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCsf_comp, Parameters.NumCsf_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VarChar(7) CEST_comp, compared with Igual like the rest.
            ''' </summary>
            Public ReadOnly Property CEST_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CEST_comp, Parameters.CEST_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VarChar(30) CapTransacaoFin_comp. The column name comes from ColumnNames and the
            ''' parameter from Parameters, and the two must name the same column.
            ''' </summary>
            Public ReadOnly Property CapTransacaoFin_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapTransacaoFin_comp, Parameters.CapTransacaoFin_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VarChar(5) CategMovFin_comp, the same width as Unid_comp.
            ''' </summary>
            Public ReadOnly Property CategMovFin_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CategMovFin_comp, Parameters.CategMovFin_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcTolEntrega_comp binds the adDouble parameter defined with 5 and 2, as do the two
            ''' properties after it.
            ''' </summary>
            Public ReadOnly Property PorcTolEntrega_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcTolEntrega_comp, Parameters.PorcTolEntrega_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same adDouble 5,2 definition as PorcTolEntrega_comp.
            ''' </summary>
            Public ReadOnly Property PorcTotPrecoUnit_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcTotPrecoUnit_comp, Parameters.PorcTotPrecoUnit_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The last column, with the same adDouble 5,2 parameter. A new column needs a property
            ''' here, plus a cached property, a cache field and a line in WhereClauseReset.
            ''' </summary>
            Public ReadOnly Property PorcTotPrecoUnitReducao_comp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcTotPrecoUnitReducao_comp, Parameters.PorcTotPrecoUnitReducao_comp, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set only by the constructor; every property above reaches the entity through it.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Cached. The first get registers the condition through TearOff; later gets return the
        ''' same object without adding another, until WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Cod_comp() As WhereParameter
            Get
                ' Testing the cache before calling TearOff is what stops a second registration.
                ' Reading TearOff.Cod_comp directly would add another key condition each time.
                If Me._Cod_comp_W Is Nothing Then
                    ' Apart from the reset in WhereClauseReset, this is the only assignment to
                    ' this cache.
                    Me._Cod_comp_W = TearOff.Cod_comp
                End If
                Return Me._Cod_comp_W
            End Get
        End Property

        ''' <summary>
        ''' Descr_comp follows the same pattern. The first read after construction or a reset
        ''' registers one condition, and later reads return it.
        ''' </summary>
        Public ReadOnly Property Descr_comp() As WhereParameter
            Get
                If Me._Descr_comp_W Is Nothing Then
                    Me._Descr_comp_W = TearOff.Descr_comp
                End If
                Return Me._Descr_comp_W
            End Get
        End Property

        ''' <summary>
        ''' Unid_comp: the cached object is the one TearOff registered, so reading it twice still
        ''' leaves a single Unid_comp condition in the query.
        ''' </summary>
        Public ReadOnly Property Unid_comp() As WhereParameter
            Get
                If Me._Unid_comp_W Is Nothing Then
                    Me._Unid_comp_W = TearOff.Unid_comp
                End If
                Return Me._Unid_comp_W
            End Get
        End Property

        ''' <summary>
        ''' A second condition on Prod_comp has to come from TearOff.Prod_comp, because this
        ''' property returns the first registered object on every later read.
        ''' </summary>
        Public ReadOnly Property Prod_comp() As WhereParameter
            Get
                If Me._Prod_comp_W Is Nothing Then
                    Me._Prod_comp_W = TearOff.Prod_comp
                End If
                Return Me._Prod_comp_W
            End Get
        End Property

        Public ReadOnly Property Obrig_comp() As WhereParameter
            Get
                If Me._Obrig_comp_W Is Nothing Then
                    Me._Obrig_comp_W = TearOff.Obrig_comp
                End If
                Return Me._Obrig_comp_W
            End Get
        End Property

        Public ReadOnly Property Acab_comp() As WhereParameter
            Get
                If Me._Acab_comp_W Is Nothing Then
                    Me._Acab_comp_W = TearOff.Acab_comp
                End If
                Return Me._Acab_comp_W
            End Get
        End Property

        ''' <summary>
        ''' For Custo_comp the first read registers and caches. WhereClauseReset is the only place
        ''' that puts this cache back to Nothing.
        ''' </summary>
        Public ReadOnly Property Custo_comp() As WhereParameter
            Get
                If Me._Custo_comp_W Is Nothing Then
                    Me._Custo_comp_W = TearOff.Custo_comp
                End If
                Return Me._Custo_comp_W
            End Get
        End Property

        Public ReadOnly Property Status_comp() As WhereParameter
            Get
                If Me._Status_comp_W Is Nothing Then
                    Me._Status_comp_W = TearOff.Status_comp
                End If
                Return Me._Status_comp_W
            End Get
        End Property

        ''' <summary>
        ''' UsrCad_comp and UsrAlt_comp have separate caches, so filtering on both adds one
        ''' condition for each.
        ''' </summary>
        Public ReadOnly Property UsrCad_comp() As WhereParameter
            Get
                If Me._UsrCad_comp_W Is Nothing Then
                    Me._UsrCad_comp_W = TearOff.UsrCad_comp
                End If
                Return Me._UsrCad_comp_W
            End Get
        End Property

        Public ReadOnly Property CivilPes_comp() As WhereParameter
            Get
                If Me._CivilPes_comp_W Is Nothing Then
                    Me._CivilPes_comp_W = TearOff.CivilPes_comp
                End If
                Return Me._CivilPes_comp_W
            End Get
        End Property

        ''' <summary>
        ''' AtInat_comp: a read here and a read of TearOff.AtInat_comp add two separate conditions,
        ''' because the tear-off does not look at this cache.
        ''' </summary>
        Public ReadOnly Property AtInat_comp() As WhereParameter
            Get
                If Me._AtInat_comp_W Is Nothing Then
                    Me._AtInat_comp_W = TearOff.AtInat_comp
                End If
                Return Me._AtInat_comp_W
            End Get
        End Property

        Public ReadOnly Property DataCad_comp() As WhereParameter
            Get
                If Me._DataCad_comp_W Is Nothing Then
                    Me._DataCad_comp_W = TearOff.DataCad_comp
                End If
                Return Me._DataCad_comp_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_comp() As WhereParameter
            Get
                If Me._UsrAlt_comp_W Is Nothing Then
                    Me._UsrAlt_comp_W = TearOff.UsrAlt_comp
                End If
                Return Me._UsrAlt_comp_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_comp() As WhereParameter
            Get
                If Me._DataAlt_comp_W Is Nothing Then
                    Me._DataAlt_comp_W = TearOff.DataAlt_comp
                End If
                Return Me._DataAlt_comp_W
            End Get
        End Property

        ''' <summary>
        ''' Anexos_Comp: the cache field keeps the capital C, as _Anexos_Comp_W.
        ''' </summary>
        Public ReadOnly Property Anexos_Comp() As WhereParameter
            Get
                If Me._Anexos_Comp_W Is Nothing Then
                    Me._Anexos_Comp_W = TearOff.Anexos_Comp
                End If
                Return Me._Anexos_Comp_W
            End Get
        End Property

        Public ReadOnly Property Categ_comp() As WhereParameter
            Get
                If Me._Categ_comp_W Is Nothing Then
                    Me._Categ_comp_W = TearOff.Categ_comp
                End If
                Return Me._Categ_comp_W
            End Get
        End Property

        ''' <summary>
        ''' Cap_Comp likewise keeps the capital C in its cache field, _Cap_Comp_W.
        ''' </summary>
        Public ReadOnly Property Cap_Comp() As WhereParameter
            Get
                If Me._Cap_Comp_W Is Nothing Then
                    Me._Cap_Comp_W = TearOff.Cap_Comp
                End If
                Return Me._Cap_Comp_W
            End Get
        End Property

        Public ReadOnly Property NCM_comp() As WhereParameter
            Get
                If Me._NCM_comp_W Is Nothing Then
                    Me._NCM_comp_W = TearOff.NCM_comp
                End If
                Return Me._NCM_comp_W
            End Get
        End Property

        Public ReadOnly Property CapEstorno_comp() As WhereParameter
            Get
                If Me._CapEstorno_comp_W Is Nothing Then
                    Me._CapEstorno_comp_W = TearOff.CapEstorno_comp
                End If
                Return Me._CapEstorno_comp_W
            End Get
        End Property

        ''' <summary>
        ''' The NumApi_comp cache holds the first SmallInt condition until WhereClauseReset clears
        ''' it.
        ''' </summary>
        Public ReadOnly Property NumApi_comp() As WhereParameter
            Get
                If Me._NumApi_comp_W Is Nothing Then
                    Me._NumApi_comp_W = TearOff.NumApi_comp
                End If
                Return Me._NumApi_comp_W
            End Get
        End Property

        Public ReadOnly Property NumCsf_comp() As WhereParameter
            Get
                If Me._NumCsf_comp_W Is Nothing Then
                    Me._NumCsf_comp_W = TearOff.NumCsf_comp
                End If
                Return Me._NumCsf_comp_W
            End Get
        End Property

        Public ReadOnly Property CEST_comp() As WhereParameter
            Get
                If Me._CEST_comp_W Is Nothing Then
                    Me._CEST_comp_W = TearOff.CEST_comp
                End If
                Return Me._CEST_comp_W
            End Get
        End Property

        Public ReadOnly Property CapTransacaoFin_comp() As WhereParameter
            Get
                If Me._CapTransacaoFin_comp_W Is Nothing Then
                    Me._CapTransacaoFin_comp_W = TearOff.CapTransacaoFin_comp
                End If
                Return Me._CapTransacaoFin_comp_W
            End Get
        End Property

        Public ReadOnly Property CategMovFin_comp() As WhereParameter
            Get
                If Me._CategMovFin_comp_W Is Nothing Then
                    Me._CategMovFin_comp_W = TearOff.CategMovFin_comp
                End If
                Return Me._CategMovFin_comp_W
            End Get
        End Property

        ''' <summary>
        ''' PorcTolEntrega_comp: one cached condition until the next reset, however many times it is
        ''' read.
        ''' </summary>
        Public ReadOnly Property PorcTolEntrega_comp() As WhereParameter
            Get
                If Me._PorcTolEntrega_comp_W Is Nothing Then
                    Me._PorcTolEntrega_comp_W = TearOff.PorcTolEntrega_comp
                End If
                Return Me._PorcTolEntrega_comp_W
            End Get
        End Property

        Public ReadOnly Property PorcTotPrecoUnit_comp() As WhereParameter
            Get
                If Me._PorcTotPrecoUnit_comp_W Is Nothing Then
                    Me._PorcTotPrecoUnit_comp_W = TearOff.PorcTotPrecoUnit_comp
                End If
                Return Me._PorcTotPrecoUnit_comp_W
            End Get
        End Property

        ''' <summary>
        ''' The last cached column. Its cache field is cleared on the last field line of
        ''' WhereClauseReset, just before the flush.
        ''' </summary>
        Public ReadOnly Property PorcTotPrecoUnitReducao_comp() As WhereParameter
            Get
                If Me._PorcTotPrecoUnitReducao_comp_W Is Nothing Then
                    Me._PorcTotPrecoUnitReducao_comp_W = TearOff.PorcTotPrecoUnitReducao_comp
                End If
                Return Me._PorcTotPrecoUnitReducao_comp_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. Nothing means the column has not been registered since the
        ''' last reset.
        ''' </summary>
        Private _Cod_comp_W As WhereParameter = Nothing
        Private _Descr_comp_W As WhereParameter = Nothing
        Private _Unid_comp_W As WhereParameter = Nothing
        Private _Prod_comp_W As WhereParameter = Nothing
        Private _Obrig_comp_W As WhereParameter = Nothing
        Private _Acab_comp_W As WhereParameter = Nothing
        Private _Custo_comp_W As WhereParameter = Nothing
        Private _Status_comp_W As WhereParameter = Nothing
        Private _UsrCad_comp_W As WhereParameter = Nothing
        Private _CivilPes_comp_W As WhereParameter = Nothing
        Private _AtInat_comp_W As WhereParameter = Nothing
        Private _DataCad_comp_W As WhereParameter = Nothing
        Private _UsrAlt_comp_W As WhereParameter = Nothing
        Private _DataAlt_comp_W As WhereParameter = Nothing
        Private _Anexos_Comp_W As WhereParameter = Nothing
        Private _Categ_comp_W As WhereParameter = Nothing
        Private _Cap_Comp_W As WhereParameter = Nothing
        Private _NCM_comp_W As WhereParameter = Nothing
        Private _CapEstorno_comp_W As WhereParameter = Nothing
        Private _NumApi_comp_W As WhereParameter = Nothing
        Private _NumCsf_comp_W As WhereParameter = Nothing
        Private _CEST_comp_W As WhereParameter = Nothing
        Private _CapTransacaoFin_comp_W As WhereParameter = Nothing
        Private _CategMovFin_comp_W As WhereParameter = Nothing
        Private _PorcTolEntrega_comp_W As WhereParameter = Nothing
        Private _PorcTotPrecoUnit_comp_W As WhereParameter = Nothing
        ''' <summary>
        ''' Last of the 27 cache fields. Adding a column means adding a field here and a matching
        ''' line in WhereClauseReset; without that line the new cache would survive resets.
        ''' </summary>
        Private _PorcTotPrecoUnitReducao_comp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the local caches and the query's registered conditions together, and both are
        ''' needed. Clearing only the caches would leave the old conditions in the query, and the
        ''' next get would add a second copy. Flushing only the query would leave cached objects
        ''' that are no longer registered, and their getters would not add them again.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' All 27 caches are cleared before the query flush. Nothing reads either side in
            ' between, so the order inside this method does not matter, but both halves have to
            ' run.
            Me._Cod_comp_W = Nothing
            Me._Descr_comp_W = Nothing
            Me._Unid_comp_W = Nothing
            Me._Prod_comp_W = Nothing
            Me._Obrig_comp_W = Nothing
            Me._Acab_comp_W = Nothing
            Me._Custo_comp_W = Nothing
            Me._Status_comp_W = Nothing
            Me._UsrCad_comp_W = Nothing
            Me._CivilPes_comp_W = Nothing
            Me._AtInat_comp_W = Nothing
            Me._DataCad_comp_W = Nothing
            Me._UsrAlt_comp_W = Nothing
            Me._DataAlt_comp_W = Nothing
            Me._Anexos_Comp_W = Nothing
            Me._Categ_comp_W = Nothing
            Me._Cap_Comp_W = Nothing
            Me._NCM_comp_W = Nothing
            Me._CapEstorno_comp_W = Nothing
            Me._NumApi_comp_W = Nothing
            Me._NumCsf_comp_W = Nothing
            Me._CEST_comp_W = Nothing
            Me._CapTransacaoFin_comp_W = Nothing
            Me._CategMovFin_comp_W = Nothing
            Me._PorcTolEntrega_comp_W = Nothing
            Me._PorcTotPrecoUnit_comp_W = Nothing
            Me._PorcTotPrecoUnitReducao_comp_W = Nothing
            ' Reached through the stored entity, so this flushes the same Query that the tear-off
            ' properties add conditions to.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives every condition, set once by the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Not cleared by WhereClauseReset. The tear-off keeps no column state, so reusing it after
        ''' a reset registers conditions exactly as before.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on first access and kept for the life of the entity, so its cache spans successive
    ''' queries until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Me is passed, so the clause registers into this entity's Query. Each entity builds
            ' its own clause and caches.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Same shape as WhereClause but for aggregate parameters. The cached properties add a column
    ''' once, TearOff adds one on every get, and AggregateClauseReset clears both sides.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' The tear-off only stores this clause, so it always sees the _entity the constructor set.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region " AggregateParameter TearOff's class "

        ''' <summary>
        ''' Every get builds an AggregateParameter and adds it to the query, so two reads give two
        ''' aggregates on the column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter


            ''' <summary>
            ''' Keeps the owning AggregateClause and, being nested, reads its private _entity
            ''' directly, as the where tear-off does.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Cod_comp() As AggregateParameter
                Get
                    ' AggregateParameter takes no operand, so only the column name and a fresh
                    ' parameter are given. The local is named where even though it holds an
                    ' aggregate.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_comp, Parameters.Cod_comp)
                    ' Unlike a where condition, the aggregate is added without a table name.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' Returns the object passed to AddAggregateParameter, which is what the cached
                    ' Cod_comp aggregate stores.
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_comp, Parameters.Descr_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Unid_comp, VarChar(5). The aggregate is added to the query as soon as this property
            ''' is read.
            ''' </summary>
            Public ReadOnly Property Unid_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Unid_comp, Parameters.Unid_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Prod_comp is the Double column defined with 18 and 6. The aggregate gets a new
            ''' Parameter with that definition.
            ''' </summary>
            Public ReadOnly Property Prod_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_comp, Parameters.Prod_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obrig_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obrig_comp, Parameters.Obrig_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Acab_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Acab_comp, Parameters.Acab_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Custo_comp is VarChar(1). The aggregate is built from the column name and parameter
            ''' alone, with no type check here.
            ''' </summary>
            Public ReadOnly Property Custo_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Custo_comp, Parameters.Custo_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_comp, Parameters.Status_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_comp, Parameters.UsrCad_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CivilPes_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CivilPes_comp, Parameters.CivilPes_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_comp, Parameters.AtInat_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataCad_comp, the DateTime column. The aggregate carries the DateTime parameter.
            ''' </summary>
            Public ReadOnly Property DataCad_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_comp, Parameters.DataCad_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_comp, Parameters.UsrAlt_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_comp, Parameters.DataAlt_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Anexos_Comp, the TinyInt column with the capital C.
            ''' </summary>
            Public ReadOnly Property Anexos_Comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Comp, Parameters.Anexos_Comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Categ_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Categ_comp, Parameters.Categ_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_Comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cap_Comp, Parameters.Cap_Comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NCM_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NCM_comp, Parameters.NCM_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapEstorno_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapEstorno_comp, Parameters.CapEstorno_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumApi_comp, the SmallInt column.
            ''' </summary>
            Public ReadOnly Property NumApi_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumApi_comp, Parameters.NumApi_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumCsf_comp, the Int column.
            ''' </summary>
            Public ReadOnly Property NumCsf_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCsf_comp, Parameters.NumCsf_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CEST_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CEST_comp, Parameters.CEST_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapTransacaoFin_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapTransacaoFin_comp, Parameters.CapTransacaoFin_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CategMovFin_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CategMovFin_comp, Parameters.CategMovFin_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcTolEntrega_comp and the two properties after it carry the adDouble 5,2
            ''' parameter.
            ''' </summary>
            Public ReadOnly Property PorcTolEntrega_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcTolEntrega_comp, Parameters.PorcTolEntrega_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcTotPrecoUnit_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcTotPrecoUnit_comp, Parameters.PorcTotPrecoUnit_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The last aggregate column. A new column needs a property here, a cached property, a
            ''' cache field and a line in AggregateClauseReset.
            ''' </summary>
            Public ReadOnly Property PorcTotPrecoUnitReducao_comp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcTotPrecoUnitReducao_comp, Parameters.PorcTotPrecoUnitReducao_comp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached: the column is added once until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Cod_comp() As AggregateParameter
            Get
                ' The cache test is what makes this property register once. Reading
                ' TearOff.Cod_comp instead adds a further aggregate on every read.
                If Me._Cod_comp_W Is Nothing Then
                    Me._Cod_comp_W = TearOff.Cod_comp
                End If
                Return Me._Cod_comp_W
            End Get
        End Property

        ''' <summary>
        ''' Descr_comp: the first read registers through TearOff, and later reads return the stored
        ''' aggregate.
        ''' </summary>
        Public ReadOnly Property Descr_comp() As AggregateParameter
            Get
                If Me._Descr_comp_W Is Nothing Then
                    Me._Descr_comp_W = TearOff.Descr_comp
                End If
                Return Me._Descr_comp_W
            End Get
        End Property

        Public ReadOnly Property Unid_comp() As AggregateParameter
            Get
                If Me._Unid_comp_W Is Nothing Then
                    Me._Unid_comp_W = TearOff.Unid_comp
                End If
                Return Me._Unid_comp_W
            End Get
        End Property

        Public ReadOnly Property Prod_comp() As AggregateParameter
            Get
                If Me._Prod_comp_W Is Nothing Then
                    Me._Prod_comp_W = TearOff.Prod_comp
                End If
                Return Me._Prod_comp_W
            End Get
        End Property

        Public ReadOnly Property Obrig_comp() As AggregateParameter
            Get
                If Me._Obrig_comp_W Is Nothing Then
                    Me._Obrig_comp_W = TearOff.Obrig_comp
                End If
                Return Me._Obrig_comp_W
            End Get
        End Property

        Public ReadOnly Property Acab_comp() As AggregateParameter
            Get
                If Me._Acab_comp_W Is Nothing Then
                    Me._Acab_comp_W = TearOff.Acab_comp
                End If
                Return Me._Acab_comp_W
            End Get
        End Property

        ''' <summary>
        ''' Custo_comp stays cached until AggregateClauseReset, which also empties the query's
        ''' aggregate list.
        ''' </summary>
        Public ReadOnly Property Custo_comp() As AggregateParameter
            Get
                If Me._Custo_comp_W Is Nothing Then
                    Me._Custo_comp_W = TearOff.Custo_comp
                End If
                Return Me._Custo_comp_W
            End Get
        End Property

        Public ReadOnly Property Status_comp() As AggregateParameter
            Get
                If Me._Status_comp_W Is Nothing Then
                    Me._Status_comp_W = TearOff.Status_comp
                End If
                Return Me._Status_comp_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_comp() As AggregateParameter
            Get
                If Me._UsrCad_comp_W Is Nothing Then
                    Me._UsrCad_comp_W = TearOff.UsrCad_comp
                End If
                Return Me._UsrCad_comp_W
            End Get
        End Property

        Public ReadOnly Property CivilPes_comp() As AggregateParameter
            Get
                If Me._CivilPes_comp_W Is Nothing Then
                    Me._CivilPes_comp_W = TearOff.CivilPes_comp
                End If
                Return Me._CivilPes_comp_W
            End Get
        End Property

        Public ReadOnly Property AtInat_comp() As AggregateParameter
            Get
                If Me._AtInat_comp_W Is Nothing Then
                    Me._AtInat_comp_W = TearOff.AtInat_comp
                End If
                Return Me._AtInat_comp_W
            End Get
        End Property

        ''' <summary>
        ''' DataCad_comp: an aggregate read here and one read through TearOff.DataCad_comp are two
        ''' separate entries.
        ''' </summary>
        Public ReadOnly Property DataCad_comp() As AggregateParameter
            Get
                If Me._DataCad_comp_W Is Nothing Then
                    Me._DataCad_comp_W = TearOff.DataCad_comp
                End If
                Return Me._DataCad_comp_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_comp() As AggregateParameter
            Get
                If Me._UsrAlt_comp_W Is Nothing Then
                    Me._UsrAlt_comp_W = TearOff.UsrAlt_comp
                End If
                Return Me._UsrAlt_comp_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_comp() As AggregateParameter
            Get
                If Me._DataAlt_comp_W Is Nothing Then
                    Me._DataAlt_comp_W = TearOff.DataAlt_comp
                End If
                Return Me._DataAlt_comp_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Comp() As AggregateParameter
            Get
                If Me._Anexos_Comp_W Is Nothing Then
                    Me._Anexos_Comp_W = TearOff.Anexos_Comp
                End If
                Return Me._Anexos_Comp_W
            End Get
        End Property

        Public ReadOnly Property Categ_comp() As AggregateParameter
            Get
                If Me._Categ_comp_W Is Nothing Then
                    Me._Categ_comp_W = TearOff.Categ_comp
                End If
                Return Me._Categ_comp_W
            End Get
        End Property

        Public ReadOnly Property Cap_Comp() As AggregateParameter
            Get
                If Me._Cap_Comp_W Is Nothing Then
                    Me._Cap_Comp_W = TearOff.Cap_Comp
                End If
                Return Me._Cap_Comp_W
            End Get
        End Property

        Public ReadOnly Property NCM_comp() As AggregateParameter
            Get
                If Me._NCM_comp_W Is Nothing Then
                    Me._NCM_comp_W = TearOff.NCM_comp
                End If
                Return Me._NCM_comp_W
            End Get
        End Property

        Public ReadOnly Property CapEstorno_comp() As AggregateParameter
            Get
                If Me._CapEstorno_comp_W Is Nothing Then
                    Me._CapEstorno_comp_W = TearOff.CapEstorno_comp
                End If
                Return Me._CapEstorno_comp_W
            End Get
        End Property

        ''' <summary>
        ''' The NumApi_comp cache holds the first SmallInt aggregate until the next reset.
        ''' </summary>
        Public ReadOnly Property NumApi_comp() As AggregateParameter
            Get
                If Me._NumApi_comp_W Is Nothing Then
                    Me._NumApi_comp_W = TearOff.NumApi_comp
                End If
                Return Me._NumApi_comp_W
            End Get
        End Property

        Public ReadOnly Property NumCsf_comp() As AggregateParameter
            Get
                If Me._NumCsf_comp_W Is Nothing Then
                    Me._NumCsf_comp_W = TearOff.NumCsf_comp
                End If
                Return Me._NumCsf_comp_W
            End Get
        End Property

        Public ReadOnly Property CEST_comp() As AggregateParameter
            Get
                If Me._CEST_comp_W Is Nothing Then
                    Me._CEST_comp_W = TearOff.CEST_comp
                End If
                Return Me._CEST_comp_W
            End Get
        End Property

        Public ReadOnly Property CapTransacaoFin_comp() As AggregateParameter
            Get
                If Me._CapTransacaoFin_comp_W Is Nothing Then
                    Me._CapTransacaoFin_comp_W = TearOff.CapTransacaoFin_comp
                End If
                Return Me._CapTransacaoFin_comp_W
            End Get
        End Property

        Public ReadOnly Property CategMovFin_comp() As AggregateParameter
            Get
                If Me._CategMovFin_comp_W Is Nothing Then
                    Me._CategMovFin_comp_W = TearOff.CategMovFin_comp
                End If
                Return Me._CategMovFin_comp_W
            End Get
        End Property

        Public ReadOnly Property PorcTolEntrega_comp() As AggregateParameter
            Get
                If Me._PorcTolEntrega_comp_W Is Nothing Then
                    Me._PorcTolEntrega_comp_W = TearOff.PorcTolEntrega_comp
                End If
                Return Me._PorcTolEntrega_comp_W
            End Get
        End Property

        Public ReadOnly Property PorcTotPrecoUnit_comp() As AggregateParameter
            Get
                If Me._PorcTotPrecoUnit_comp_W Is Nothing Then
                    Me._PorcTotPrecoUnit_comp_W = TearOff.PorcTotPrecoUnit_comp
                End If
                Return Me._PorcTotPrecoUnit_comp_W
            End Get
        End Property

        ''' <summary>
        ''' The last cached aggregate. AggregateClauseReset clears its field just before the flush.
        ''' </summary>
        Public ReadOnly Property PorcTotPrecoUnitReducao_comp() As AggregateParameter
            Get
                If Me._PorcTotPrecoUnitReducao_comp_W Is Nothing Then
                    Me._PorcTotPrecoUnitReducao_comp_W = TearOff.PorcTotPrecoUnitReducao_comp
                End If
                Return Me._PorcTotPrecoUnitReducao_comp_W
            End Get
        End Property

        ''' <summary>
        ''' These have the same names as the WhereClause caches but are a separate set of fields
        ''' typed AggregateParameter, so resetting one clause never touches the other.
        ''' </summary>
        Private _Cod_comp_W As AggregateParameter = Nothing
        Private _Descr_comp_W As AggregateParameter = Nothing
        Private _Unid_comp_W As AggregateParameter = Nothing
        Private _Prod_comp_W As AggregateParameter = Nothing
        Private _Obrig_comp_W As AggregateParameter = Nothing
        Private _Acab_comp_W As AggregateParameter = Nothing
        Private _Custo_comp_W As AggregateParameter = Nothing
        Private _Status_comp_W As AggregateParameter = Nothing
        Private _UsrCad_comp_W As AggregateParameter = Nothing
        Private _CivilPes_comp_W As AggregateParameter = Nothing
        Private _AtInat_comp_W As AggregateParameter = Nothing
        Private _DataCad_comp_W As AggregateParameter = Nothing
        Private _UsrAlt_comp_W As AggregateParameter = Nothing
        Private _DataAlt_comp_W As AggregateParameter = Nothing
        Private _Anexos_Comp_W As AggregateParameter = Nothing
        Private _Categ_comp_W As AggregateParameter = Nothing
        Private _Cap_Comp_W As AggregateParameter = Nothing
        Private _NCM_comp_W As AggregateParameter = Nothing
        Private _CapEstorno_comp_W As AggregateParameter = Nothing
        Private _NumApi_comp_W As AggregateParameter = Nothing
        Private _NumCsf_comp_W As AggregateParameter = Nothing
        Private _CEST_comp_W As AggregateParameter = Nothing
        Private _CapTransacaoFin_comp_W As AggregateParameter = Nothing
        Private _CategMovFin_comp_W As AggregateParameter = Nothing
        Private _PorcTolEntrega_comp_W As AggregateParameter = Nothing
        Private _PorcTotPrecoUnit_comp_W As AggregateParameter = Nothing
        Private _PorcTotPrecoUnitReducao_comp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and the query's aggregate list together. Doing only one of them would
        ''' leave the two out of step, for the same reason as in WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Cod_comp_W = Nothing
            Me._Descr_comp_W = Nothing
            Me._Unid_comp_W = Nothing
            Me._Prod_comp_W = Nothing
            Me._Obrig_comp_W = Nothing
            Me._Acab_comp_W = Nothing
            Me._Custo_comp_W = Nothing
            Me._Status_comp_W = Nothing
            Me._UsrCad_comp_W = Nothing
            Me._CivilPes_comp_W = Nothing
            Me._AtInat_comp_W = Nothing
            Me._DataCad_comp_W = Nothing
            Me._UsrAlt_comp_W = Nothing
            Me._DataAlt_comp_W = Nothing
            Me._Anexos_Comp_W = Nothing
            Me._Categ_comp_W = Nothing
            Me._Cap_Comp_W = Nothing
            Me._NCM_comp_W = Nothing
            Me._CapEstorno_comp_W = Nothing
            Me._NumApi_comp_W = Nothing
            Me._NumCsf_comp_W = Nothing
            Me._CEST_comp_W = Nothing
            Me._CapTransacaoFin_comp_W = Nothing
            Me._CategMovFin_comp_W = Nothing
            Me._PorcTolEntrega_comp_W = Nothing
            Me._PorcTotPrecoUnit_comp_W = Nothing
            Me._PorcTotPrecoUnitReducao_comp_W = Nothing
            ' Flushes through _entity, the same Query the tear-off added to. WhereClauseReset is a
            ' separate call with its own flush.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' The entity must not be Nothing, because every TearOff get dereferences its Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Stored without a check. Besides the tear-off gets, AggregateClauseReset also
            ' dereferences it.
            Me._entity = entity
        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created on first access and reused, like Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                ' Me is passed, so aggregates land in this entity's Query.
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Filled only by the Where getter and never reassigned, so one clause and one set of caches
    ''' serve this entity for its whole life.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Filled only by the Aggregate getter and never reassigned, like _whereClause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' Builds a parameterised INSERT over all 27 columns. Both the column list and the placeholders
    ''' come from the parameters CreateParameters appends, so names, placeholders and bound values
    ''' are all in the same order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        ' A new command is built on every call, so nothing from an earlier insert carries over.
        Dim cmd As Command = New CommandClass()

        ' Collects one bracketed column name per parameter.
        Dim strName As New System.Text.StringBuilder
        ' Collects one "?" per parameter, kept in step with strName.
        Dim strValue As New System.Text.StringBuilder

        ' A plain text command whose "?" placeholders are bound by position.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Appends all 27 parameters. The loop below reads them back, so this call must come first.
        Me.CreateParameters(cmd)

        ' Parameter names carry a leading "@", and removing it gives the column name:
        ' "@Descr_comp" becomes "[Descr_comp],". A parameter whose name differed from its column
        ' after the prefix would put a wrong name in the column list.
        For Each p As Parameter In cmd.Parameters
            ' The brackets quote each name, so a column whose name is also an SQL keyword still
            ' parses.
            strName.Append("[")
            ' Replace removes every "@" in the name, not just a leading one. Each name in
            ' Parameters has exactly one, at the start.
            strName.Append(p.Name.Replace("@", ""))
            strName.Append("],")
            ' The placeholders are positional: the nth "?" binds to the nth parameter. That is why
            ' the name list and this list are built in the same loop.
            strValue.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. With 27 parameters this
        ' gives INSERT INTO [Composicoes] ([Cod_comp],...,[PorcTotPrecoUnitReducao_comp]) VALUES
        ' (?,...,?), with 27 names and 27 placeholders. An empty parameter list would make the
        ' length -1 and throw, but CreateParameters always adds all 27.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strName.ToString(0, strName.Length - 1), strValue.ToString(0, strValue.Length - 1))

        ' No parameter value is set in this method; the command goes back with its text and its 27
        ' parameters.
        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same parameter set and order as the insert. GetSQLUpdate builds the text from
    ''' cmd.Parameters, so adding or reordering columns is done in CreateParameters only.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        ' A fresh command on each call, as for the insert.
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The same 27 parameters in the same order as GetInsertCommand, so both commands bind
        ' alike.
        Me.CreateParameters(cmd)
        ' Must come after CreateParameters, because the text is built from whatever cmd.Parameters
        ' holds at this point.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Delete binds only the key. The text follows the LoadByPrimaryKey pattern: the
    ''' CriaDeclaracaoParametros output first, then the DELETE with the base class's key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim strSql As New System.Text.StringBuilder

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the key parameter is bound; the other 26 columns play no part in a delete.
        cmd.Parameters.Append(Parameters.Cod_comp)

        ' Assigned, not appended, so CommandText starts fresh before the DELETE is added with +=.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' Must agree with GetPrimaryKeyFields and with the single parameter appended above. A
        ' second key column would need a second parameter here as well.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The one place that fixes the parameter order for both insert and update. Each Parameters
    ''' property calls the factory again on every read; nothing here is cached.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        ' The key comes first and the rest follow the ColumnNames order. Insert column names are
        ' taken from these parameter names, so every column to be written must appear here.
        cmd.Parameters.Append(Parameters.Cod_comp)
        ' Position 2. With the key at position 1, the nth Append here binds to the nth "?" of the
        ' insert, so moving a line moves its column.
        cmd.Parameters.Append(Parameters.Descr_comp)
        cmd.Parameters.Append(Parameters.Unid_comp)
        ' Position 4, the first column in the list that is not a string.
        cmd.Parameters.Append(Parameters.Prod_comp)
        ' Positions 5 and 6, Obrig_comp and Acab_comp, are TinyInt columns that AddNew copies
        ' without a null test.
        cmd.Parameters.Append(Parameters.Obrig_comp)
        cmd.Parameters.Append(Parameters.Acab_comp)
        cmd.Parameters.Append(Parameters.Custo_comp)
        cmd.Parameters.Append(Parameters.Status_comp)
        cmd.Parameters.Append(Parameters.UsrCad_comp)
        cmd.Parameters.Append(Parameters.CivilPes_comp)
        ' Position 11, AtInat_comp, the third column AddNew copies without a null test.
        cmd.Parameters.Append(Parameters.AtInat_comp)
        ' Position 12, the first of the two DateTime columns; DataAlt_comp at position 14 is the
        ' second.
        cmd.Parameters.Append(Parameters.DataCad_comp)
        cmd.Parameters.Append(Parameters.UsrAlt_comp)
        cmd.Parameters.Append(Parameters.DataAlt_comp)
        ' Position 15. The parameter name "@Anexos_Comp" becomes the insert column [Anexos_Comp].
        cmd.Parameters.Append(Parameters.Anexos_Comp)
        cmd.Parameters.Append(Parameters.Categ_comp)
        cmd.Parameters.Append(Parameters.Cap_Comp)
        cmd.Parameters.Append(Parameters.NCM_comp)
        cmd.Parameters.Append(Parameters.CapEstorno_comp)
        ' Position 20, the SmallInt column, followed by the Int column at 21.
        cmd.Parameters.Append(Parameters.NumApi_comp)
        cmd.Parameters.Append(Parameters.NumCsf_comp)
        cmd.Parameters.Append(Parameters.CEST_comp)
        cmd.Parameters.Append(Parameters.CapTransacaoFin_comp)
        cmd.Parameters.Append(Parameters.CategMovFin_comp)
        ' Positions 25 to 27 are the three adDouble columns defined with 5 and 2.
        cmd.Parameters.Append(Parameters.PorcTolEntrega_comp)
        cmd.Parameters.Append(Parameters.PorcTotPrecoUnit_comp)
        ' Position 27 and last. A column appended after it becomes position 28 in both the insert
        ' and the update.
        cmd.Parameters.Append(Parameters.PorcTotPrecoUnitReducao_comp)

    End Sub

    ''' <summary>
    ''' Cod_comp is the only key column. It must agree with the key parameter bound in
    ''' LoadByPrimaryKey and GetDeleteCommand, and with the key test in ValidaDadosNotNull.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The literal equals ColumnNames.Cod_comp but does not use the constant, so renaming the
        ' constant would not change this key name.
        Return New String() {"Cod_comp"}
    End Function

    ''' <summary>
    ''' Positions the cursor on the zero-based row Index by rewinding and stepping forward. Zero and
    ''' negative values land on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 0, any Index of 0 or more enters this branch, and the loop 0 To -2 runs no
        ' times, so only Rewind happens.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' Index 7 with RowCount 5 steps four times, the same as Index 5. Counting from the
            ' first row, that many steps pass the last row.
            For i As Integer = 0 To Me.RowCount - 2
                ' RowCount - 1 steps from row 0 end on the last row. With RowCount 1 the loop runs
                ' no times and the cursor stays on row 0.
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Negative values land on the first row here rather than raising an error.
            Me.Rewind()
        Else
            Me.Rewind()
            ' Index 3 runs 0 to 2, which is three MoveNext calls, taking the cursor from row 0 to
            ' row 3.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

#Region "JoinClause, JoinsProxy, JoinsCollection"

    ''' <summary>
    ''' The proxy is created on first access and registered with Query.SetJoins in the same step.
    ''' The query holds this instance, so _joins must not be replaced afterwards or the two would
    ''' diverge.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get

            ' Creation and the SetJoins call share this test, so SetJoins runs once per entity.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Joins is first read, and set only there.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing


    ''' <summary>
    ''' Thin wrapper around one JoinParameter. It adds result columns and join conditions to that
    ''' parameter; the _X_J caches belong to this wrapper alone.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter is the shared state. Every JoinClause built over it reads and writes
        ''' the same JoinConditions collection.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built once per wrapper, over the same JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' The tear-off receives the JoinParameter, not this wrapper, so its lookups do not
                ' depend on this wrapper's caches.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' Passes the column name straight to the JoinParameter; the name is not checked here.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears only the result columns; the join conditions stay.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the conditions on the JoinParameter and sets this wrapper's _X_J fields back to
        ''' Nothing, so their getters register new conditions on the next read.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Other JoinClause wrappers over the same JoinParameter keep their own caches, which
            ' still refer to the conditions removed here.
            _joinparameter.JoinConditions.Clear()
            ' Setting each field back to Nothing makes the next cached read go to TearOff, find no
            ' key and create a new condition.
            _Cod_comp_J = Nothing
            _Descr_comp_J = Nothing
            _Unid_comp_J = Nothing
            _Prod_comp_J = Nothing
            _Obrig_comp_J = Nothing
            _Acab_comp_J = Nothing
            _Custo_comp_J = Nothing
            _Status_comp_J = Nothing
            _UsrCad_comp_J = Nothing
            _CivilPes_comp_J = Nothing
            _AtInat_comp_J = Nothing
            _DataCad_comp_J = Nothing
            _UsrAlt_comp_J = Nothing
            _DataAlt_comp_J = Nothing
            _Anexos_Comp_J = Nothing
            _Categ_comp_J = Nothing
            _Cap_Comp_J = Nothing
            _NCM_comp_J = Nothing
            _CapEstorno_comp_J = Nothing
            _NumApi_comp_J = Nothing
            _NumCsf_comp_J = Nothing
            _CEST_comp_J = Nothing
            _CapTransacaoFin_comp_J = Nothing
            _CategMovFin_comp_J = Nothing
            _PorcTolEntrega_comp_J = Nothing
            _PorcTotPrecoUnit_comp_J = Nothing
            _PorcTotPrecoUnitReducao_comp_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates a condition keyed by the field text. The key is the bare column name
        ''' when FromJoinClause is Nothing, and [alias].[column] otherwise: for alias C and
        ''' Parameters.Cod_comp it is [C].[Cod_comp]. An existing key returns the stored condition
        ''' as it is, so a repeated call never adds a duplicate.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Igual) As JoinCondition

            Dim field As String

            If FromJoinClause Is Nothing Then
                ' This is the same key the TearOffJoinParameter properties use.
                ' AddJoinCondition(Nothing, Parameters.Cod_comp) and TearOff.Cod_comp therefore
                ' return one and the same condition.
                field = ColumnParameter.Name.Replace("@", "")
            Else
                ' The alias comes from the other clause's JoinParameter. The brackets are part of
                ' the key, so later lookups must use exactly the same bracketed text.
                field = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim Condition As JoinCondition

            ' Looking up before adding keeps a single condition per field text in JoinConditions.
            If _joinparameter.JoinConditions.ContainsKey(field) Then
                ' An existing condition is returned as stored, even if it was created with another
                ' Operand. The Operand argument counts only when the key is new.
                Condition = _joinparameter.JoinConditions(field)
            Else
                ' The new condition passes Nothing as its last argument, where the TearOff
                ' properties pass "Composicoes".
                Condition = New JoinCondition(field, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Added through the JoinParameter's AddJoinCondition, the same call the tear-off
                ' properties use.
                _joinparameter.AddJoinCondition(Condition)
            End If

            Return Condition

        End Function

        ''' <summary>
        ''' Cached in this wrapper only. JoinsProxy builds a new wrapper on every indexer read, so
        ''' this cache lasts as long as one wrapper. The condition itself is still shared, because
        ''' TearOff looks it up by key.
        ''' </summary>
        Public ReadOnly Property Cod_comp() As JoinCondition
            Get
                ' Before any clear, later reads return the cached object. After
                ' ClearJoinConditions this cache is Nothing again, and TearOff creates a fresh
                ' condition because the key is gone.
                If Me._Cod_comp_J Is Nothing Then
                    ' TearOff.Cod_comp finds or creates the condition under "Cod_comp", so this
                    ' cache and AddJoinCondition(Nothing, Parameters.Cod_comp) end up on the same
                    ' object.
                    Me._Cod_comp_J = TearOff.Cod_comp
                End If
                Return Me._Cod_comp_J
            End Get
        End Property

        ''' <summary>
        ''' Descr_comp: even without this cache, TearOff would return the existing condition, so the
        ''' cache only saves the lookup.
        ''' </summary>
        Public ReadOnly Property Descr_comp() As JoinCondition
            Get
                If Me._Descr_comp_J Is Nothing Then
                    Me._Descr_comp_J = TearOff.Descr_comp
                End If
                Return Me._Descr_comp_J
            End Get
        End Property

        Public ReadOnly Property Unid_comp() As JoinCondition
            Get
                If Me._Unid_comp_J Is Nothing Then
                    Me._Unid_comp_J = TearOff.Unid_comp
                End If
                Return Me._Unid_comp_J
            End Get
        End Property

        ''' <summary>
        ''' Prod_comp: a fresh wrapper from Joins(alias) starts with an empty cache but still
        ''' reaches the same condition through TearOff.
        ''' </summary>
        Public ReadOnly Property Prod_comp() As JoinCondition
            Get
                If Me._Prod_comp_J Is Nothing Then
                    Me._Prod_comp_J = TearOff.Prod_comp
                End If
                Return Me._Prod_comp_J
            End Get
        End Property

        Public ReadOnly Property Obrig_comp() As JoinCondition
            Get
                If Me._Obrig_comp_J Is Nothing Then
                    Me._Obrig_comp_J = TearOff.Obrig_comp
                End If
                Return Me._Obrig_comp_J
            End Get
        End Property

        Public ReadOnly Property Acab_comp() As JoinCondition
            Get
                If Me._Acab_comp_J Is Nothing Then
                    Me._Acab_comp_J = TearOff.Acab_comp
                End If
                Return Me._Acab_comp_J
            End Get
        End Property

        Public ReadOnly Property Custo_comp() As JoinCondition
            Get
                If Me._Custo_comp_J Is Nothing Then
                    Me._Custo_comp_J = TearOff.Custo_comp
                End If
                Return Me._Custo_comp_J
            End Get
        End Property

        Public ReadOnly Property Status_comp() As JoinCondition
            Get
                If Me._Status_comp_J Is Nothing Then
                    Me._Status_comp_J = TearOff.Status_comp
                End If
                Return Me._Status_comp_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_comp() As JoinCondition
            Get
                If Me._UsrCad_comp_J Is Nothing Then
                    Me._UsrCad_comp_J = TearOff.UsrCad_comp
                End If
                Return Me._UsrCad_comp_J
            End Get
        End Property

        Public ReadOnly Property CivilPes_comp() As JoinCondition
            Get
                If Me._CivilPes_comp_J Is Nothing Then
                    Me._CivilPes_comp_J = TearOff.CivilPes_comp
                End If
                Return Me._CivilPes_comp_J
            End Get
        End Property

        Public ReadOnly Property AtInat_comp() As JoinCondition
            Get
                If Me._AtInat_comp_J Is Nothing Then
                    Me._AtInat_comp_J = TearOff.AtInat_comp
                End If
                Return Me._AtInat_comp_J
            End Get
        End Property

        Public ReadOnly Property DataCad_comp() As JoinCondition
            Get
                If Me._DataCad_comp_J Is Nothing Then
                    Me._DataCad_comp_J = TearOff.DataCad_comp
                End If
                Return Me._DataCad_comp_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_comp() As JoinCondition
            Get
                If Me._UsrAlt_comp_J Is Nothing Then
                    Me._UsrAlt_comp_J = TearOff.UsrAlt_comp
                End If
                Return Me._UsrAlt_comp_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_comp() As JoinCondition
            Get
                If Me._DataAlt_comp_J Is Nothing Then
                    Me._DataAlt_comp_J = TearOff.DataAlt_comp
                End If
                Return Me._DataAlt_comp_J
            End Get
        End Property

        Public ReadOnly Property Anexos_Comp() As JoinCondition
            Get
                If Me._Anexos_Comp_J Is Nothing Then
                    Me._Anexos_Comp_J = TearOff.Anexos_Comp
                End If
                Return Me._Anexos_Comp_J
            End Get
        End Property

        Public ReadOnly Property Categ_comp() As JoinCondition
            Get
                If Me._Categ_comp_J Is Nothing Then
                    Me._Categ_comp_J = TearOff.Categ_comp
                End If
                Return Me._Categ_comp_J
            End Get
        End Property

        ''' <summary>
        ''' Cap_Comp is cached under _Cap_Comp_J, the field name with the capital C.
        ''' </summary>
        Public ReadOnly Property Cap_Comp() As JoinCondition
            Get
                If Me._Cap_Comp_J Is Nothing Then
                    Me._Cap_Comp_J = TearOff.Cap_Comp
                End If
                Return Me._Cap_Comp_J
            End Get
        End Property

        Public ReadOnly Property NCM_comp() As JoinCondition
            Get
                If Me._NCM_comp_J Is Nothing Then
                    Me._NCM_comp_J = TearOff.NCM_comp
                End If
                Return Me._NCM_comp_J
            End Get
        End Property

        Public ReadOnly Property CapEstorno_comp() As JoinCondition
            Get
                If Me._CapEstorno_comp_J Is Nothing Then
                    Me._CapEstorno_comp_J = TearOff.CapEstorno_comp
                End If
                Return Me._CapEstorno_comp_J
            End Get
        End Property

        Public ReadOnly Property NumApi_comp() As JoinCondition
            Get
                If Me._NumApi_comp_J Is Nothing Then
                    Me._NumApi_comp_J = TearOff.NumApi_comp
                End If
                Return Me._NumApi_comp_J
            End Get
        End Property

        Public ReadOnly Property NumCsf_comp() As JoinCondition
            Get
                If Me._NumCsf_comp_J Is Nothing Then
                    Me._NumCsf_comp_J = TearOff.NumCsf_comp
                End If
                Return Me._NumCsf_comp_J
            End Get
        End Property

        Public ReadOnly Property CEST_comp() As JoinCondition
            Get
                If Me._CEST_comp_J Is Nothing Then
                    Me._CEST_comp_J = TearOff.CEST_comp
                End If
                Return Me._CEST_comp_J
            End Get
        End Property

        Public ReadOnly Property CapTransacaoFin_comp() As JoinCondition
            Get
                If Me._CapTransacaoFin_comp_J Is Nothing Then
                    Me._CapTransacaoFin_comp_J = TearOff.CapTransacaoFin_comp
                End If
                Return Me._CapTransacaoFin_comp_J
            End Get
        End Property

        Public ReadOnly Property CategMovFin_comp() As JoinCondition
            Get
                If Me._CategMovFin_comp_J Is Nothing Then
                    Me._CategMovFin_comp_J = TearOff.CategMovFin_comp
                End If
                Return Me._CategMovFin_comp_J
            End Get
        End Property

        Public ReadOnly Property PorcTolEntrega_comp() As JoinCondition
            Get
                If Me._PorcTolEntrega_comp_J Is Nothing Then
                    Me._PorcTolEntrega_comp_J = TearOff.PorcTolEntrega_comp
                End If
                Return Me._PorcTolEntrega_comp_J
            End Get
        End Property

        Public ReadOnly Property PorcTotPrecoUnit_comp() As JoinCondition
            Get
                If Me._PorcTotPrecoUnit_comp_J Is Nothing Then
                    Me._PorcTotPrecoUnit_comp_J = TearOff.PorcTotPrecoUnit_comp
                End If
                Return Me._PorcTotPrecoUnit_comp_J
            End Get
        End Property

        ''' <summary>
        ''' The last cached join column. ClearJoinConditions sets its field to Nothing on its last
        ''' line.
        ''' </summary>
        Public ReadOnly Property PorcTotPrecoUnitReducao_comp() As JoinCondition
            Get
                If Me._PorcTotPrecoUnitReducao_comp_J Is Nothing Then
                    Me._PorcTotPrecoUnitReducao_comp_J = TearOff.PorcTotPrecoUnitReducao_comp
                End If
                Return Me._PorcTotPrecoUnitReducao_comp_J
            End Get
        End Property

        ''' <summary>
        ''' Per-wrapper cache. Dropping the wrapper loses the cache but does not remove any
        ''' condition from the JoinParameter.
        ''' </summary>
        Private _Cod_comp_J As JoinCondition = Nothing
        Private _Descr_comp_J As JoinCondition = Nothing
        Private _Unid_comp_J As JoinCondition = Nothing
        Private _Prod_comp_J As JoinCondition = Nothing
        Private _Obrig_comp_J As JoinCondition = Nothing
        Private _Acab_comp_J As JoinCondition = Nothing
        Private _Custo_comp_J As JoinCondition = Nothing
        Private _Status_comp_J As JoinCondition = Nothing
        Private _UsrCad_comp_J As JoinCondition = Nothing
        Private _CivilPes_comp_J As JoinCondition = Nothing
        Private _AtInat_comp_J As JoinCondition = Nothing
        Private _DataCad_comp_J As JoinCondition = Nothing
        Private _UsrAlt_comp_J As JoinCondition = Nothing
        Private _DataAlt_comp_J As JoinCondition = Nothing
        Private _Anexos_Comp_J As JoinCondition = Nothing
        Private _Categ_comp_J As JoinCondition = Nothing
        Private _Cap_Comp_J As JoinCondition = Nothing
        Private _NCM_comp_J As JoinCondition = Nothing
        Private _CapEstorno_comp_J As JoinCondition = Nothing
        Private _NumApi_comp_J As JoinCondition = Nothing
        Private _NumCsf_comp_J As JoinCondition = Nothing
        Private _CEST_comp_J As JoinCondition = Nothing
        Private _CapTransacaoFin_comp_J As JoinCondition = Nothing
        Private _CategMovFin_comp_J As JoinCondition = Nothing
        Private _PorcTolEntrega_comp_J As JoinCondition = Nothing
        Private _PorcTotPrecoUnit_comp_J As JoinCondition = Nothing
        Private _PorcTotPrecoUnitReducao_comp_J As JoinCondition = Nothing

        ''' <summary>
        ''' Set only by the constructor; the wrapper never replaces it.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Find-or-create by bare column name. Unlike the Where and Aggregate tear-offs, reading a
        ''' property twice returns the same condition, because JoinConditions is checked first.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter


            ''' <summary>
            ''' The argument is called clause, but it is the JoinParameter itself, not a JoinClause.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Cod_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The key is the bare column name, the same text AddJoinCondition builds when
                    ' FromJoinClause is Nothing.
                    If _clause.JoinConditions.ContainsKey("Cod_comp") Then
                        ' An existing condition is reused as it is; its operand and other settings
                        ' stay as they were when it was created.
                        where = _clause.JoinConditions("Cod_comp")
                    Else
                        ' New conditions default to Igual and carry the table name "Composicoes"
                        ' as their last argument.
                        where = New JoinCondition("Cod_comp", Parameters.Cod_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The text "Descr_comp" appears three times: in the key test, the lookup and
                    ' the new condition. All three must match, or the test would miss and a second
                    ' condition would be added on each read.
                    If _clause.JoinConditions.ContainsKey("Descr_comp") Then
                        where = _clause.JoinConditions("Descr_comp")
                    Else
                        where = New JoinCondition("Descr_comp", Parameters.Descr_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Unid_comp: once this key exists, later reads return the stored condition, whichever
            ''' wrapper created it.
            ''' </summary>
            Public ReadOnly Property Unid_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Unid_comp") Then
                        where = _clause.JoinConditions("Unid_comp")
                    Else
                        where = New JoinCondition("Unid_comp", Parameters.Unid_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Prod_comp") Then
                        where = _clause.JoinConditions("Prod_comp")
                    Else
                        ' The Prod_comp condition carries the adDouble 18,6 parameter from a fresh
                        ' factory call.
                        where = New JoinCondition("Prod_comp", Parameters.Prod_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obrig_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Obrig_comp") Then
                        where = _clause.JoinConditions("Obrig_comp")
                    Else
                        where = New JoinCondition("Obrig_comp", Parameters.Obrig_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Acab_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Acab_comp") Then
                        where = _clause.JoinConditions("Acab_comp")
                    Else
                        where = New JoinCondition("Acab_comp", Parameters.Acab_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Custo_comp: its condition carries a VarChar(1) parameter.
            ''' </summary>
            Public ReadOnly Property Custo_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Custo_comp") Then
                        where = _clause.JoinConditions("Custo_comp")
                    Else
                        where = New JoinCondition("Custo_comp", Parameters.Custo_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Status_comp") Then
                        where = _clause.JoinConditions("Status_comp")
                    Else
                        ' Created with Igual. The ContainsKey test above means a later read never
                        ' creates a second Status_comp condition.
                        where = New JoinCondition("Status_comp", Parameters.Status_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrCad_comp") Then
                        where = _clause.JoinConditions("UsrCad_comp")
                    Else
                        where = New JoinCondition("UsrCad_comp", Parameters.UsrCad_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CivilPes_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CivilPes_comp") Then
                        where = _clause.JoinConditions("CivilPes_comp")
                    Else
                        where = New JoinCondition("CivilPes_comp", Parameters.CivilPes_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("AtInat_comp") Then
                        where = _clause.JoinConditions("AtInat_comp")
                    Else
                        where = New JoinCondition("AtInat_comp", Parameters.AtInat_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCad_comp") Then
                        where = _clause.JoinConditions("DataCad_comp")
                    Else
                        where = New JoinCondition("DataCad_comp", Parameters.DataCad_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrAlt_comp") Then
                        where = _clause.JoinConditions("UsrAlt_comp")
                    Else
                        where = New JoinCondition("UsrAlt_comp", Parameters.UsrAlt_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataAlt_comp") Then
                        where = _clause.JoinConditions("DataAlt_comp")
                    Else
                        where = New JoinCondition("DataAlt_comp", Parameters.DataAlt_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Anexos_Comp") Then
                        where = _clause.JoinConditions("Anexos_Comp")
                    Else
                        ' Anexos_Comp: the key, the lookup and the condition all use the capital
                        ' C, the same text as ColumnNames.Anexos_Comp.
                        where = New JoinCondition("Anexos_Comp", Parameters.Anexos_Comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Categ_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Categ_comp") Then
                        where = _clause.JoinConditions("Categ_comp")
                    Else
                        where = New JoinCondition("Categ_comp", Parameters.Categ_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_Comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Cap_Comp") Then
                        where = _clause.JoinConditions("Cap_Comp")
                    Else
                        ' Cap_Comp likewise keeps the capital C in all three places.
                        where = New JoinCondition("Cap_Comp", Parameters.Cap_Comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NCM_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NCM_comp") Then
                        where = _clause.JoinConditions("NCM_comp")
                    Else
                        where = New JoinCondition("NCM_comp", Parameters.NCM_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapEstorno_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CapEstorno_comp") Then
                        where = _clause.JoinConditions("CapEstorno_comp")
                    Else
                        where = New JoinCondition("CapEstorno_comp", Parameters.CapEstorno_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumApi_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumApi_comp") Then
                        where = _clause.JoinConditions("NumApi_comp")
                    Else
                        ' The NumApi_comp condition carries the SmallInt parameter.
                        where = New JoinCondition("NumApi_comp", Parameters.NumApi_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCsf_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumCsf_comp") Then
                        where = _clause.JoinConditions("NumCsf_comp")
                    Else
                        ' The NumCsf_comp condition carries the Int parameter.
                        where = New JoinCondition("NumCsf_comp", Parameters.NumCsf_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CEST_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CEST_comp") Then
                        where = _clause.JoinConditions("CEST_comp")
                    Else
                        where = New JoinCondition("CEST_comp", Parameters.CEST_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapTransacaoFin_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CapTransacaoFin_comp") Then
                        where = _clause.JoinConditions("CapTransacaoFin_comp")
                    Else
                        where = New JoinCondition("CapTransacaoFin_comp", Parameters.CapTransacaoFin_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CategMovFin_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CategMovFin_comp") Then
                        where = _clause.JoinConditions("CategMovFin_comp")
                    Else
                        where = New JoinCondition("CategMovFin_comp", Parameters.CategMovFin_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcTolEntrega_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("PorcTolEntrega_comp") Then
                        where = _clause.JoinConditions("PorcTolEntrega_comp")
                    Else
                        ' The PorcTolEntrega_comp condition carries the adDouble 5,2 parameter.
                        where = New JoinCondition("PorcTolEntrega_comp", Parameters.PorcTolEntrega_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcTotPrecoUnit_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("PorcTotPrecoUnit_comp") Then
                        where = _clause.JoinConditions("PorcTotPrecoUnit_comp")
                    Else
                        where = New JoinCondition("PorcTotPrecoUnit_comp", Parameters.PorcTotPrecoUnit_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The last column. A new column needs a property here with its text used three times,
            ''' plus a cached property, a cache field and a line in ClearJoinConditions.
            ''' </summary>
            Public ReadOnly Property PorcTotPrecoUnitReducao_comp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("PorcTotPrecoUnitReducao_comp") Then
                        where = _clause.JoinConditions("PorcTotPrecoUnitReducao_comp")
                    Else
                        where = New JoinCondition("PorcTotPrecoUnitReducao_comp", Parameters.PorcTotPrecoUnitReducao_comp, "", WhereParameter.Operand.Igual, False, Nothing, "Composicoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Holds the JoinParameter that every property reads and writes through JoinConditions.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

    End Class

    ''' <summary>
    ''' Indexer over the join list by alias. It shadows the base indexer so that it returns a
    ''' JoinClause instead of the raw JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias, so callers must test the result before chaining. A
        ''' known alias yields a new JoinClause around the stored JoinParameter on every read.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is tested first, so the base indexer is read only for an alias the list
                ' holds.
                If Me.Contains(JoinedAlias) Then
                    ' Because a new wrapper is built each time, reading Joins(alias) twice gives
                    ' two wrappers with separate caches over the same JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                ' Reached only when the alias is not in the list.
                Return Nothing
            End Get
        End Property

    End Class

#End Region

    ''' <summary>
    ''' Runs before AddNew, Insert and Alter touch anything, so a rejected object leaves the entity
    ''' unchanged. The Catch only rethrows; Throw with no operand keeps the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objComposicoesInfo As ComposicoesInfo)

        ' The Try adds no handling. An exception from ValidaDadosNotNull, including
        ' ExceptionValoresInvalidos, reaches the caller as it was raised.
        Try
            ' A Nothing argument fails inside ValidaDadosNotNull at its first member access, as a
            ' NullReferenceException.
            ValidaDadosNotNull(objComposicoesInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Cod_comp As String)

    End Sub

    ''' <summary>
    ''' Collects the names of required columns that are Nothing into a comma-terminated list and
    ''' throws once. Only Cod_comp is required: when it is missing the list is "Cod_comp,". An empty
    ''' string is not Nothing and passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objComposicoesInfo As ComposicoesInfo)

        ' An empty string after all the checks means every required column was present.
        Dim strValoresInvalidos As String = ""

        Try

            ' The only required column; every other column may be null.
            If objComposicoesInfo.Cod_comp Is Nothing Then
                ' A further required column would take another If of this shape before the throw
                ' below, so that all missing names are reported in one exception.
                strValoresInvalidos &= "Cod_comp,"
            End If

            ' One exception carries every missing name, with the trailing comma left in.
            If strValoresInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", strValoresInvalidos)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#Region " AddNew/Insert/Update/Delete "

    ''' <summary>
    ''' Copies a transfer object into the loaded rows. If a loaded row already has the same Cod_comp
    ''' it is overwritten in place; otherwise a new row is added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objComposicoesInfo As ComposicoesInfo)

        ' The Catch only rethrows, so a failure part way through leaves the columns already set on
        ' the current row in place; nothing is rolled back here.
        Try
            ' Validation runs first, so a missing key throws before any row is added or changed.
            ValidaDados(objComposicoesInfo)

            ' With no rows loaded there is nothing to search, so a row is added straight away.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor. EOF afterwards means no loaded row has this
                ' key.
                Me.FindByPrimaryKey(objComposicoesInfo)
                If Me.DefaultView.EOF Then
                    ' A row is added only when no match was found. On a match the found row stays
                    ' current and every column below overwrites it. This calls the base AddNew
                    ' directly, so an override of AddNew() in a derived class is not reached from
                    ' here.
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key is copied with no null test because ValidaDados has already rejected
            ' Nothing.
            Me.Cod_comp = objComposicoesInfo.Cod_comp

            ' For nullable columns, a null in the transfer object is written as null. On an
            ' overwritten row the older value is therefore cleared rather than kept.
            If objComposicoesInfo.IsColumnNull(objComposicoesInfo.ColumnNames().Descr_comp) Then
                ' The name comes from the transfer object's ColumnNames(). It must give the same
                ' text as this entity's ColumnNames constants, or the wrong column would be
                ' nulled.
                Me.SetColumnNull(objComposicoesInfo.ColumnNames().Descr_comp)
            Else
                ' Reached only when the transfer object reports a value; the typed setter writes
                ' it through SetString.
                Me.Descr_comp = objComposicoesInfo.Descr_comp
            End If

            If objComposicoesInfo.IsColumnNull(objComposicoesInfo.ColumnNames().Unid_comp) Then
                Me.SetColumnNull(objComposicoesInfo.ColumnNames().Unid_comp)
            Else
                ' Unid_comp is declared VarChar(5); nothing here checks the length of the value.
                Me.Unid_comp = objComposicoesInfo.Unid_comp
            End If

            If objComposicoesInfo.IsColumnNull(objComposicoesInfo.ColumnNames().Prod_comp) Then
                Me.SetColumnNull(objComposicoesInfo.ColumnNames().Prod_comp)
            Else
                ' Prod_comp is a Double. A non-null 0 is written as 0, while a null on the
                ' transfer object becomes a null column.
                Me.Prod_comp = objComposicoesInfo.Prod_comp
            End If
            ' Obrig_comp, Acab_comp and AtInat_comp never go through SetColumnNull. The row always
            ' receives whatever the transfer object's property returns for them.
            Me.Obrig_comp = objComposicoesInfo.Obrig_comp

            Me.Acab_comp = objComposicoesInfo.Acab_comp

            If objComposicoesInfo.IsColumnNull(objComposicoesInfo.ColumnNames().Custo_comp) Then
                Me.SetColumnNull(objComposicoesInfo.ColumnNames().Custo_comp)
            Else
                ' Custo_comp is declared VarChar(1). The String is written unchanged, with no
                ' length check here.
                Me.Custo_comp = objComposicoesInfo.Custo_comp
            End If

            If objComposicoesInfo.IsColumnNull(objComposicoesInfo.ColumnNames().Status_comp) Then
                Me.SetColumnNull(objComposicoesInfo.ColumnNames().Status_comp)
            Else
                Me.Status_comp = objComposicoesInfo.Status_comp
            End If

            If objComposicoesInfo.IsColumnNull(objComposicoesInfo.ColumnNames().UsrCad_comp) Then
                Me.SetColumnNull(objComposicoesInfo.ColumnNames().UsrCad_comp)
            Else
                Me.UsrCad_comp = objComposicoesInfo.UsrCad_comp
            End If

            If objComposicoesInfo.IsColumnNull(objComposicoesInfo.ColumnNames().CivilPes_comp) Then
                Me.SetColumnNull(objComposicoesInfo.ColumnNames().CivilPes_comp)
            Else
                Me.CivilPes_comp = objComposicoesInfo.CivilPes_comp
            End If
            ' Copied without a null test, like Obrig_comp and Acab_comp above.
            Me.AtInat_comp = objComposicoesInfo.AtInat_comp

            If objComposicoesInfo.IsColumnNull(objComposicoesInfo.ColumnNames().DataCad_comp) Then
                Me.SetColumnNull(objComposicoesInfo.ColumnNames().DataCad_comp)
            Else
                ' The entity property is a DateTime, which cannot be Nothing, so SetColumnNull
                ' above is the only way this column becomes null here.
                Me.DataCad_comp = objComposicoesInfo.DataCad_comp
            End If

            If objComposicoesInfo.IsColumnNull(objComposicoesInfo.ColumnNames().UsrAlt_comp) Then
                Me.SetColumnNull(objComposicoesInfo.ColumnNames().UsrAlt_comp)
            Else
                Me.UsrAlt_comp = objComposicoesInfo.UsrAlt_comp
            End If

            If objComposicoesInfo.IsColumnNull(objComposicoesInfo.ColumnNames().DataAlt_comp) Then
                Me.SetColumnNull(objComposicoesInfo.ColumnNames().DataAlt_comp)
            Else
                ' DataAlt_comp follows DataCad_comp: a null goes through SetColumnNull, and a
                ' value goes through SetDateTime.
                Me.DataAlt_comp = objComposicoesInfo.DataAlt_comp
            End If

            If objComposicoesInfo.IsColumnNull(objComposicoesInfo.ColumnNames().Anexos_Comp) Then
                Me.SetColumnNull(objComposicoesInfo.ColumnNames().Anexos_Comp)
            Else
                Me.Anexos_Comp = objComposicoesInfo.Anexos_Comp
            End If

            If objComposicoesInfo.IsColumnNull(objComposicoesInfo.ColumnNames().Categ_comp) Then
                Me.SetColumnNull(objComposicoesInfo.ColumnNames().Categ_comp)
            Else
                Me.Categ_comp = objComposicoesInfo.Categ_comp
            End If

            If objComposicoesInfo.IsColumnNull(objComposicoesInfo.ColumnNames().Cap_Comp) Then
                Me.SetColumnNull(objComposicoesInfo.ColumnNames().Cap_Comp)
            Else
                Me.Cap_Comp = objComposicoesInfo.Cap_Comp
            End If

            If objComposicoesInfo.IsColumnNull(objComposicoesInfo.ColumnNames().NCM_comp) Then
                Me.SetColumnNull(objComposicoesInfo.ColumnNames().NCM_comp)
            Else
                Me.NCM_comp = objComposicoesInfo.NCM_comp
            End If

            If objComposicoesInfo.IsColumnNull(objComposicoesInfo.ColumnNames().CapEstorno_comp) Then
                Me.SetColumnNull(objComposicoesInfo.ColumnNames().CapEstorno_comp)
            Else
                Me.CapEstorno_comp = objComposicoesInfo.CapEstorno_comp
            End If

            If objComposicoesInfo.IsColumnNull(objComposicoesInfo.ColumnNames().NumApi_comp) Then
                Me.SetColumnNull(objComposicoesInfo.ColumnNames().NumApi_comp)
            Else
                ' NumApi_comp is a Short on the entity, so only a value from -32768 to 32767 can
                ' be stored through this assignment.
                Me.NumApi_comp = objComposicoesInfo.NumApi_comp
            End If

            If objComposicoesInfo.IsColumnNull(objComposicoesInfo.ColumnNames().NumCsf_comp) Then
                Me.SetColumnNull(objComposicoesInfo.ColumnNames().NumCsf_comp)
            Else
                Me.NumCsf_comp = objComposicoesInfo.NumCsf_comp
            End If

            If objComposicoesInfo.IsColumnNull(objComposicoesInfo.ColumnNames().CEST_comp) Then
                Me.SetColumnNull(objComposicoesInfo.ColumnNames().CEST_comp)
            Else
                Me.CEST_comp = objComposicoesInfo.CEST_comp
            End If

            If objComposicoesInfo.IsColumnNull(objComposicoesInfo.ColumnNames().CapTransacaoFin_comp) Then
                Me.SetColumnNull(objComposicoesInfo.ColumnNames().CapTransacaoFin_comp)
            Else
                Me.CapTransacaoFin_comp = objComposicoesInfo.CapTransacaoFin_comp
            End If

            If objComposicoesInfo.IsColumnNull(objComposicoesInfo.ColumnNames().CategMovFin_comp) Then
                Me.SetColumnNull(objComposicoesInfo.ColumnNames().CategMovFin_comp)
            Else
                Me.CategMovFin_comp = objComposicoesInfo.CategMovFin_comp
            End If

            If objComposicoesInfo.IsColumnNull(objComposicoesInfo.ColumnNames().PorcTolEntrega_comp) Then
                Me.SetColumnNull(objComposicoesInfo.ColumnNames().PorcTolEntrega_comp)
            Else
                Me.PorcTolEntrega_comp = objComposicoesInfo.PorcTolEntrega_comp
            End If

            If objComposicoesInfo.IsColumnNull(objComposicoesInfo.ColumnNames().PorcTotPrecoUnit_comp) Then
                Me.SetColumnNull(objComposicoesInfo.ColumnNames().PorcTotPrecoUnit_comp)
            Else
                Me.PorcTotPrecoUnit_comp = objComposicoesInfo.PorcTotPrecoUnit_comp
            End If

            If objComposicoesInfo.IsColumnNull(objComposicoesInfo.ColumnNames().PorcTotPrecoUnitReducao_comp) Then
                Me.SetColumnNull(objComposicoesInfo.ColumnNames().PorcTotPrecoUnitReducao_comp)
            Else
                ' The last column. A column added to the table needs its own block here, or AddNew
                ' leaves it unchanged on an overwritten row and unset on a new one.
                Me.PorcTotPrecoUnitReducao_comp = objComposicoesInfo.PorcTotPrecoUnitReducao_comp
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates, then hands the transfer object to the base Insert. Unlike AddNew, it does not
    ''' look for an existing loaded row first.
    ''' </summary>
    Public Sub Insert(ByVal objComposicoesInfo As ComposicoesInfo)

        ' Validation runs before MyBase.Insert, so a missing key throws ExceptionValoresInvalidos
        ' and the base insert is never reached.
        Try
            ValidaDados(objComposicoesInfo)

            MyBase.Insert(objComposicoesInfo)

        Catch ex As Exception
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' Same validation as Insert; the base Alter receives the object unchanged.
    ''' </summary>
    Public Sub Alter(ByVal objComposicoesInfo As ComposicoesInfo)

        Try
            ' A missing key stops here, before MyBase.Alter sees the object.
            ValidaDados(objComposicoesInfo)

            MyBase.Alter(objComposicoesInfo)

        Catch ex As Exception
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' Wraps the key in a new transfer object so both delete paths run the same code. Only Cod_comp
    ''' is set on it.
    ''' </summary>
    Public Sub Delete(ByVal Cod_comp As String)

        Try
            ValidaDELETE(Cod_comp)

            ' Every property except Cod_comp keeps the value a new ComposicoesInfo starts with.
            Dim _ComposicoesInfo As ComposicoesInfo = New ComposicoesInfo()

            ' This path does not call ValidaDados, so a Nothing key is copied and passed on rather
            ' than raising ExceptionValoresInvalidos.
            _ComposicoesInfo.Cod_comp = Cod_comp

            ' Calls the ComposicoesInfo overload, which does the base delete and the local
            ' removal.
            Delete(_ComposicoesInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same row from the loaded set so the entity
    ''' matches the table. The cursor position and filter are saved before the local removal and
    ''' restored after it.
    ''' </summary>
    Public Sub Delete(ByVal objComposicoesInfo As ComposicoesInfo)

        Dim objComposicoes As New Composicoes()

        Try
            ValidaDELETE(objComposicoesInfo.Cod_comp)

            ' The base delete runs first. If it throws, the loaded rows are left untouched.
            MyBase.Delete(objComposicoesInfo)

            ' With nothing loaded there is no local copy to remove.
            If Me.RowCount <> 0 Then
                ' Saved before FindByPrimaryKey moves the cursor.
                Me.ArmazenarPosicaoEFiltro()

                ' The search gets an object holding only the key, the same shape the
                ' Delete(String) overload builds.
                Dim _ComposicoesInfo As ComposicoesInfo = New ComposicoesInfo()
                _ComposicoesInfo.Cod_comp = objComposicoesInfo.Cod_comp
                Me.FindByPrimaryKey(_ComposicoesInfo)

                ' EOF means the key is not among the loaded rows. In that case only the table row
                ' was deleted.
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits the delete to the row FindByPrimaryKey made current.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)

                    ' Accepts the removal for the current row only; other pending row changes are
                    ' left as they are.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not the key was found, returning the cursor and filter to where
                ' they were.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new transfer object. A null column is not assigned on the
    ''' transfer object, so that property keeps whatever value ComposicoesInfo starts with.
    ''' </summary>
    Public Function GetInfoData() As ComposicoesInfo

        Dim objComposicoesInfo As ComposicoesInfo = New ComposicoesInfo()

        ' This block is skipped when EOF or BOF is set, where there is no current row. The object
        ' then comes back with Cod_comp still Nothing, which ValidaDados would reject if it were
        ' passed to Insert or Alter.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objComposicoesInfo.Cod_comp = Me.Cod_comp
            ' A null column is left unassigned on the transfer object.
            If Not Me.IsColumnNull("Descr_comp") Then
                ' The name is a string literal rather than ColumnNames.Descr_comp. The two must
                ' give the same text for the test to check the right column.
                objComposicoesInfo.Descr_comp = Me.Descr_comp
            End If
            If Not Me.IsColumnNull("Unid_comp") Then
                objComposicoesInfo.Unid_comp = Me.Unid_comp
            End If
            If Not Me.IsColumnNull("Prod_comp") Then
                objComposicoesInfo.Prod_comp = Me.Prod_comp
            End If
            ' Read without a null test, matching the way AddNew writes this column.
            objComposicoesInfo.Obrig_comp = Me.Obrig_comp

            objComposicoesInfo.Acab_comp = Me.Acab_comp

            If Not Me.IsColumnNull("Custo_comp") Then
                objComposicoesInfo.Custo_comp = Me.Custo_comp
            End If
            If Not Me.IsColumnNull("Status_comp") Then
                objComposicoesInfo.Status_comp = Me.Status_comp
            End If
            If Not Me.IsColumnNull("UsrCad_comp") Then
                objComposicoesInfo.UsrCad_comp = Me.UsrCad_comp
            End If
            If Not Me.IsColumnNull("CivilPes_comp") Then
                objComposicoesInfo.CivilPes_comp = Me.CivilPes_comp
            End If
            objComposicoesInfo.AtInat_comp = Me.AtInat_comp

            If Not Me.IsColumnNull("DataCad_comp") Then
                ' A null DataCad_comp leaves the transfer object's date at whatever value a new
                ' ComposicoesInfo holds, and that cannot be told apart from a real date with the
                ' same value.
                objComposicoesInfo.DataCad_comp = Me.DataCad_comp
            End If
            If Not Me.IsColumnNull("UsrAlt_comp") Then
                objComposicoesInfo.UsrAlt_comp = Me.UsrAlt_comp
            End If
            If Not Me.IsColumnNull("DataAlt_comp") Then
                objComposicoesInfo.DataAlt_comp = Me.DataAlt_comp
            End If
            If Not Me.IsColumnNull("Anexos_Comp") Then
                objComposicoesInfo.Anexos_Comp = Me.Anexos_Comp
            End If
            If Not Me.IsColumnNull("Categ_comp") Then
                objComposicoesInfo.Categ_comp = Me.Categ_comp
            End If
            If Not Me.IsColumnNull("Cap_Comp") Then
                objComposicoesInfo.Cap_Comp = Me.Cap_Comp
            End If
            If Not Me.IsColumnNull("NCM_comp") Then
                objComposicoesInfo.NCM_comp = Me.NCM_comp
            End If
            If Not Me.IsColumnNull("CapEstorno_comp") Then
                objComposicoesInfo.CapEstorno_comp = Me.CapEstorno_comp
            End If
            If Not Me.IsColumnNull("NumApi_comp") Then
                objComposicoesInfo.NumApi_comp = Me.NumApi_comp
            End If
            If Not Me.IsColumnNull("NumCsf_comp") Then
                objComposicoesInfo.NumCsf_comp = Me.NumCsf_comp
            End If
            If Not Me.IsColumnNull("CEST_comp") Then
                objComposicoesInfo.CEST_comp = Me.CEST_comp
            End If
            If Not Me.IsColumnNull("CapTransacaoFin_comp") Then
                objComposicoesInfo.CapTransacaoFin_comp = Me.CapTransacaoFin_comp
            End If
            If Not Me.IsColumnNull("CategMovFin_comp") Then
                objComposicoesInfo.CategMovFin_comp = Me.CategMovFin_comp
            End If
            If Not Me.IsColumnNull("PorcTolEntrega_comp") Then
                objComposicoesInfo.PorcTolEntrega_comp = Me.PorcTolEntrega_comp
            End If
            If Not Me.IsColumnNull("PorcTotPrecoUnit_comp") Then
                objComposicoesInfo.PorcTotPrecoUnit_comp = Me.PorcTotPrecoUnit_comp
            End If
            If Not Me.IsColumnNull("PorcTotPrecoUnitReducao_comp") Then
                ' The last column copied. A new column needs a block here as well as in AddNew.
                objComposicoesInfo.PorcTotPrecoUnitReducao_comp = Me.PorcTotPrecoUnitReducao_comp
            End If
        End If

        ' Always a new object, never Nothing, even when no row is current.
        Return objComposicoesInfo

    End Function

#End Region

#Region "Parameters"

    ''' <summary>
    ''' Factory properties, one per column, each returning the result of a new factory call. Names
    ''' carry the "@" prefix that GetInsertCommand strips to get column names, so each name must
    ''' equal its column once the prefix is removed.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Cod_comp As UAUADODB.Parameter
            Get
                ' The key, declared VarChar(10). The same definition serves the where filter, the
                ' join condition, LoadByPrimaryKey and the delete.
                Return UAUADODBUtil.CriaADODBAParameter("@Cod_comp", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_comp As UAUADODB.Parameter
            Get
                ' Declared VarChar(255), backed by a String property.
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_comp", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property Unid_comp As UAUADODB.Parameter
            Get
                ' Declared VarChar(5).
                Return UAUADODBUtil.CriaADODBAParameter("@Unid_comp", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Prod_comp As UAUADODB.Parameter
            Get
                ' Uses the DataTypeEnum overload with 18 and 6, unlike the SqlDbType columns. Read
                ' as precision and scale, that leaves 12 digits before the point and 6 after, as
                ' in 123.456789. The property is Double.
                Return UAUADODBUtil.CriaADODBAParameter("@Prod_comp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Obrig_comp As UAUADODB.Parameter
            Get
                ' TinyInt holds 0 to 255, matching the Byte property. Size 0 is passed because the
                ' type has a fixed width.
                Return UAUADODBUtil.CriaADODBAParameter("@Obrig_comp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Acab_comp As UAUADODB.Parameter
            Get
                ' TinyInt, 0 to 255, as for Obrig_comp.
                Return UAUADODBUtil.CriaADODBAParameter("@Acab_comp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Custo_comp As UAUADODB.Parameter
            Get
                ' VarChar(1), so at most one character.
                Return UAUADODBUtil.CriaADODBAParameter("@Custo_comp", SqlDbType.VarChar, 1)
            End Get
        End Property

        Public Shared ReadOnly Property Status_comp As UAUADODB.Parameter
            Get
                ' TinyInt, 0 to 255, backed by a Byte property.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_comp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_comp As UAUADODB.Parameter
            Get
                ' VarChar(8), the same width as UsrAlt_comp.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_comp", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property CivilPes_comp As UAUADODB.Parameter
            Get
                ' TinyInt, 0 to 255.
                Return UAUADODBUtil.CriaADODBAParameter("@CivilPes_comp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_comp As UAUADODB.Parameter
            Get
                ' TinyInt, 0 to 255.
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_comp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_comp As UAUADODB.Parameter
            Get
                ' DateTime with size 0, backed by a DateTime property.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_comp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_comp As UAUADODB.Parameter
            Get
                ' VarChar(8), as for UsrCad_comp.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_comp", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_comp As UAUADODB.Parameter
            Get
                ' DateTime with size 0, as for DataCad_comp.
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_comp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_Comp As UAUADODB.Parameter
            Get
                ' TinyInt, 0 to 255.
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Comp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Categ_comp As UAUADODB.Parameter
            Get
                ' VarChar(30), the width shared with Cap_Comp, CapEstorno_comp and
                ' CapTransacaoFin_comp.
                Return UAUADODBUtil.CriaADODBAParameter("@Categ_comp", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property Cap_Comp As UAUADODB.Parameter
            Get
                ' Position 17 in CreateParameters, between Categ_comp and NCM_comp.
                Return UAUADODBUtil.CriaADODBAParameter("@Cap_Comp", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property NCM_comp As UAUADODB.Parameter
            Get
                ' VarChar(8).
                Return UAUADODBUtil.CriaADODBAParameter("@NCM_comp", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property CapEstorno_comp As UAUADODB.Parameter
            Get
                ' Position 19 in CreateParameters.
                Return UAUADODBUtil.CriaADODBAParameter("@CapEstorno_comp", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property NumApi_comp As UAUADODB.Parameter
            Get
                ' SmallInt holds -32768 to 32767, matching the Short property.
                Return UAUADODBUtil.CriaADODBAParameter("@NumApi_comp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCsf_comp As UAUADODB.Parameter
            Get
                ' Int is 32-bit, matching the Integer property.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCsf_comp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CEST_comp As UAUADODB.Parameter
            Get
                ' VarChar(7).
                Return UAUADODBUtil.CriaADODBAParameter("@CEST_comp", SqlDbType.VarChar, 7)
            End Get
        End Property

        Public Shared ReadOnly Property CapTransacaoFin_comp As UAUADODB.Parameter
            Get
                ' Position 23 in CreateParameters.
                Return UAUADODBUtil.CriaADODBAParameter("@CapTransacaoFin_comp", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CategMovFin_comp As UAUADODB.Parameter
            Get
                ' VarChar(5), the same width as Unid_comp.
                Return UAUADODBUtil.CriaADODBAParameter("@CategMovFin_comp", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property PorcTolEntrega_comp As UAUADODB.Parameter
            Get
                ' adDouble with 5 and 2. Read as precision and scale, that is three digits before
                ' the point and two after, so 12.5 fits and 1000 does not. The next two parameters
                ' use the same definition.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcTolEntrega_comp", DataTypeEnum.adDouble, 5, 2)
            End Get
        End Property

        Public Shared ReadOnly Property PorcTotPrecoUnit_comp As UAUADODB.Parameter
            Get
                ' Position 26, between the other two 5,2 columns.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcTotPrecoUnit_comp", DataTypeEnum.adDouble, 5, 2)
            End Get
        End Property

        Public Shared ReadOnly Property PorcTotPrecoUnitReducao_comp As UAUADODB.Parameter
            Get
                ' Position 27, the last parameter appended.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcTotPrecoUnitReducao_comp", DataTypeEnum.adDouble, 5, 2)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Column-name constants used by the typed properties, the where and aggregate builders and the
    ''' null checks. Each value must equal the database column name and the matching parameter name
    ''' without "@", because the insert takes its column list from the parameter names, not from
    ''' here.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' Const values are copied into each caller when it is compiled, so a change here reaches
        ''' another assembly only after that assembly is rebuilt.
        ''' </summary>
        Public Const Cod_comp As String = "Cod_comp"
        Public Const Descr_comp As String = "Descr_comp"
        Public Const Unid_comp As String = "Unid_comp"
        Public Const Prod_comp As String = "Prod_comp"
        Public Const Obrig_comp As String = "Obrig_comp"
        Public Const Acab_comp As String = "Acab_comp"
        Public Const Custo_comp As String = "Custo_comp"
        Public Const Status_comp As String = "Status_comp"
        Public Const UsrCad_comp As String = "UsrCad_comp"
        Public Const CivilPes_comp As String = "CivilPes_comp"
        Public Const AtInat_comp As String = "AtInat_comp"
        Public Const DataCad_comp As String = "DataCad_comp"
        Public Const UsrAlt_comp As String = "UsrAlt_comp"
        Public Const DataAlt_comp As String = "DataAlt_comp"
        Public Const Anexos_Comp As String = "Anexos_Comp"
        Public Const Categ_comp As String = "Categ_comp"
        Public Const Cap_Comp As String = "Cap_Comp"
        Public Const NCM_comp As String = "NCM_comp"
        Public Const CapEstorno_comp As String = "CapEstorno_comp"
        Public Const NumApi_comp As String = "NumApi_comp"
        Public Const NumCsf_comp As String = "NumCsf_comp"
        Public Const CEST_comp As String = "CEST_comp"
        Public Const CapTransacaoFin_comp As String = "CapTransacaoFin_comp"
        Public Const CategMovFin_comp As String = "CategMovFin_comp"
        Public Const PorcTolEntrega_comp As String = "PorcTolEntrega_comp"
        Public Const PorcTotPrecoUnit_comp As String = "PorcTotPrecoUnit_comp"
        Public Const PorcTotPrecoUnitReducao_comp As String = "PorcTotPrecoUnitReducao_comp"
    End Class
#End Region

#Region "CMT ColumnNames"
    ''' <summary>
    ''' COM-exposed copy of ColumnNames. COM clients reach members through an instance, so each
    ''' constant is repeated here as an instance property.
    ''' </summary>
    <ComClass()>
    Public Class ComposicoesColumnNames

        ''' <summary>
        ''' Returns the ColumnNames constant, so both classes always give the same text.
        ''' </summary>
        Public ReadOnly Property Cod_comp As String
            Get
                Return ColumnNames.Cod_comp
            End Get
        End Property

        Public ReadOnly Property Descr_comp As String
            Get
                Return ColumnNames.Descr_comp
            End Get
        End Property

        Public ReadOnly Property Unid_comp As String
            Get
                Return ColumnNames.Unid_comp
            End Get
        End Property

        Public ReadOnly Property Prod_comp As String
            Get
                Return ColumnNames.Prod_comp
            End Get
        End Property

        Public ReadOnly Property Obrig_comp As String
            Get
                Return ColumnNames.Obrig_comp
            End Get
        End Property

        Public ReadOnly Property Acab_comp As String
            Get
                Return ColumnNames.Acab_comp
            End Get
        End Property

        Public ReadOnly Property Custo_comp As String
            Get
                Return ColumnNames.Custo_comp
            End Get
        End Property

        Public ReadOnly Property Status_comp As String
            Get
                Return ColumnNames.Status_comp
            End Get
        End Property

        Public ReadOnly Property UsrCad_comp As String
            Get
                Return ColumnNames.UsrCad_comp
            End Get
        End Property

        Public ReadOnly Property CivilPes_comp As String
            Get
                Return ColumnNames.CivilPes_comp
            End Get
        End Property

        Public ReadOnly Property AtInat_comp As String
            Get
                Return ColumnNames.AtInat_comp
            End Get
        End Property

        Public ReadOnly Property DataCad_comp As String
            Get
                Return ColumnNames.DataCad_comp
            End Get
        End Property

        Public ReadOnly Property UsrAlt_comp As String
            Get
                Return ColumnNames.UsrAlt_comp
            End Get
        End Property

        Public ReadOnly Property DataAlt_comp As String
            Get
                Return ColumnNames.DataAlt_comp
            End Get
        End Property

        Public ReadOnly Property Anexos_Comp As String
            Get
                Return ColumnNames.Anexos_Comp
            End Get
        End Property

        Public ReadOnly Property Categ_comp As String
            Get
                Return ColumnNames.Categ_comp
            End Get
        End Property

        Public ReadOnly Property Cap_Comp As String
            Get
                Return ColumnNames.Cap_Comp
            End Get
        End Property

        Public ReadOnly Property NCM_comp As String
            Get
                Return ColumnNames.NCM_comp
            End Get
        End Property

        Public ReadOnly Property CapEstorno_comp As String
            Get
                Return ColumnNames.CapEstorno_comp
            End Get
        End Property

        Public ReadOnly Property NumApi_comp As String
            Get
                Return ColumnNames.NumApi_comp
            End Get
        End Property

        Public ReadOnly Property NumCsf_comp As String
            Get
                Return ColumnNames.NumCsf_comp
            End Get
        End Property

        Public ReadOnly Property CEST_comp As String
            Get
                Return ColumnNames.CEST_comp
            End Get
        End Property

        Public ReadOnly Property CapTransacaoFin_comp As String
            Get
                Return ColumnNames.CapTransacaoFin_comp
            End Get
        End Property

        Public ReadOnly Property CategMovFin_comp As String
            Get
                Return ColumnNames.CategMovFin_comp
            End Get
        End Property

        Public ReadOnly Property PorcTolEntrega_comp As String
            Get
                Return ColumnNames.PorcTolEntrega_comp
            End Get
        End Property

        Public ReadOnly Property PorcTotPrecoUnit_comp As String
            Get
                Return ColumnNames.PorcTotPrecoUnit_comp
            End Get
        End Property

        Public ReadOnly Property PorcTotPrecoUnitReducao_comp As String
            Get
                ' The last of the 27 properties. A constant added to ColumnNames needs a property
                ' here before COM callers can read it.
                Return ColumnNames.PorcTotPrecoUnitReducao_comp
            End Get
        End Property

    End Class
#End Region

#Region "Properties"

    ''' <summary>
    ''' Typed access to the current row. Each property passes its Field slot and column name to
    ''' GetField and converts with the matching Get and Set helpers; the helper must fit the
    ''' parameter type, such as GetByte for a TinyInt column.
    ''' </summary>
    Public Overridable Property Cod_comp As String
        Get
            ' The getter and the setter make the same GetField call, so both address the same slot
            ' and column.
            Return Me.GetString(Me.GetField(Me.fields.Cod_comp, ColumnNames.Cod_comp))
        End Get
        Set(ByVal Value As String)
            ' Setting this changes the key of the current row; AddNew assigns it before any other
            ' column.
            Me.SetString(Me.GetField(Me.fields.Cod_comp, ColumnNames.Cod_comp), Value)
        End Set
    End Property

    Public Overridable Property Descr_comp As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Descr_comp, ColumnNames.Descr_comp))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.Descr_comp, ColumnNames.Descr_comp), Value)
        End Set
    End Property

    Public Overridable Property Unid_comp As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Unid_comp, ColumnNames.Unid_comp))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.Unid_comp, ColumnNames.Unid_comp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double, to match the adDouble parameter.
    ''' </summary>
    Public Overridable Property Prod_comp As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.Prod_comp, ColumnNames.Prod_comp))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.Prod_comp, ColumnNames.Prod_comp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte for a TinyInt column; a value above 255 cannot be assigned through this property.
    ''' </summary>
    Public Overridable Property Obrig_comp As Byte
        Get
            Return Me.GetByte(Me.GetField(Me.fields.Obrig_comp, ColumnNames.Obrig_comp))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(Me.fields.Obrig_comp, ColumnNames.Obrig_comp), Value)
        End Set
    End Property

    Public Overridable Property Acab_comp As Byte
        Get
            Return Me.GetByte(Me.GetField(Me.fields.Acab_comp, ColumnNames.Acab_comp))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(Me.fields.Acab_comp, ColumnNames.Acab_comp), Value)
        End Set
    End Property

    Public Overridable Property Custo_comp As String
        Get
            ' A String for a column declared VarChar(1); nothing in this property limits the
            ' length.
            Return Me.GetString(Me.GetField(Me.fields.Custo_comp, ColumnNames.Custo_comp))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.Custo_comp, ColumnNames.Custo_comp), Value)
        End Set
    End Property

    Public Overridable Property Status_comp As Byte
        Get
            Return Me.GetByte(Me.GetField(Me.fields.Status_comp, ColumnNames.Status_comp))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(Me.fields.Status_comp, ColumnNames.Status_comp), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_comp As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.UsrCad_comp, ColumnNames.UsrCad_comp))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.UsrCad_comp, ColumnNames.UsrCad_comp), Value)
        End Set
    End Property

    Public Overridable Property CivilPes_comp As Byte
        Get
            Return Me.GetByte(Me.GetField(Me.fields.CivilPes_comp, ColumnNames.CivilPes_comp))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(Me.fields.CivilPes_comp, ColumnNames.CivilPes_comp), Value)
        End Set
    End Property

    Public Overridable Property AtInat_comp As Byte
        Get
            Return Me.GetByte(Me.GetField(Me.fields.AtInat_comp, ColumnNames.AtInat_comp))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(Me.fields.AtInat_comp, ColumnNames.AtInat_comp), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime, matching the DateTime parameter.
    ''' </summary>
    Public Overridable Property DataCad_comp As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(Me.fields.DataCad_comp, ColumnNames.DataCad_comp))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(Me.fields.DataCad_comp, ColumnNames.DataCad_comp), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_comp As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.UsrAlt_comp, ColumnNames.UsrAlt_comp))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.UsrAlt_comp, ColumnNames.UsrAlt_comp), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_comp As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(Me.fields.DataAlt_comp, ColumnNames.DataAlt_comp))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(Me.fields.DataAlt_comp, ColumnNames.DataAlt_comp), Value)
        End Set
    End Property

    Public Overridable Property Anexos_Comp As Byte
        Get
            Return Me.GetByte(Me.GetField(Me.fields.Anexos_Comp, ColumnNames.Anexos_Comp))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(Me.fields.Anexos_Comp, ColumnNames.Anexos_Comp), Value)
        End Set
    End Property

    Public Overridable Property Categ_comp As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Categ_comp, ColumnNames.Categ_comp))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.Categ_comp, ColumnNames.Categ_comp), Value)
        End Set
    End Property

    Public Overridable Property Cap_Comp As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Cap_Comp, ColumnNames.Cap_Comp))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.Cap_Comp, ColumnNames.Cap_Comp), Value)
        End Set
    End Property

    Public Overridable Property NCM_comp As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.NCM_comp, ColumnNames.NCM_comp))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.NCM_comp, ColumnNames.NCM_comp), Value)
        End Set
    End Property

    Public Overridable Property CapEstorno_comp As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CapEstorno_comp, ColumnNames.CapEstorno_comp))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.CapEstorno_comp, ColumnNames.CapEstorno_comp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short for the SmallInt column.
    ''' </summary>
    Public Overridable Property NumApi_comp As Short
        Get
            Return Me.GetShort(Me.GetField(Me.fields.NumApi_comp, ColumnNames.NumApi_comp))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(Me.fields.NumApi_comp, ColumnNames.NumApi_comp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer for the Int column.
    ''' </summary>
    Public Overridable Property NumCsf_comp As Integer
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumCsf_comp, ColumnNames.NumCsf_comp))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(Me.fields.NumCsf_comp, ColumnNames.NumCsf_comp), Value)
        End Set
    End Property

    Public Overridable Property CEST_comp As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CEST_comp, ColumnNames.CEST_comp))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.CEST_comp, ColumnNames.CEST_comp), Value)
        End Set
    End Property

    Public Overridable Property CapTransacaoFin_comp As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CapTransacaoFin_comp, ColumnNames.CapTransacaoFin_comp))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.CapTransacaoFin_comp, ColumnNames.CapTransacaoFin_comp), Value)
        End Set
    End Property

    Public Overridable Property CategMovFin_comp As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CategMovFin_comp, ColumnNames.CategMovFin_comp))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.CategMovFin_comp, ColumnNames.CategMovFin_comp), Value)
        End Set
    End Property

    Public Overridable Property PorcTolEntrega_comp As Double
        Get
            ' Double on the entity, while its parameter is defined with 5 and 2.
            Return Me.GetDouble(Me.GetField(Me.fields.PorcTolEntrega_comp, ColumnNames.PorcTolEntrega_comp))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcTolEntrega_comp, ColumnNames.PorcTolEntrega_comp), Value)
        End Set
    End Property

    Public Overridable Property PorcTotPrecoUnit_comp As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcTotPrecoUnit_comp, ColumnNames.PorcTotPrecoUnit_comp))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcTotPrecoUnit_comp, ColumnNames.PorcTotPrecoUnit_comp), Value)
        End Set
    End Property

    Public Overridable Property PorcTotPrecoUnitReducao_comp As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcTotPrecoUnitReducao_comp, ColumnNames.PorcTotPrecoUnitReducao_comp))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcTotPrecoUnitReducao_comp, ColumnNames.PorcTotPrecoUnitReducao_comp), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of the column. A null reads as String.Empty, and String.Empty writes null. An
    ''' empty string therefore cannot be stored through this property, and a null survives a read
    ''' followed by a write of the same value.
    ''' </summary>
    Public Overridable Property s_Cod_comp As String
        Get
            ' The null test comes first, so GetStringAsString never has to handle a null column.
            If Me.IsColumnNull(ColumnNames.Cod_comp) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.Cod_comp, ColumnNames.Cod_comp))
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, Nothing compares equal to String.Empty with =, so assigning Nothing
            ' nulls the column too. A string of spaces is not empty and goes through
            ' SetStringAsString.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Cod_comp)
            Else
                ' The key can be set to null through this property. ValidaDadosNotNull checks the
                ' transfer object, not the row.
                Me.Cod_comp = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descr_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.Descr_comp) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.Descr_comp, ColumnNames.Descr_comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Descr_comp)
            Else
                Me.Descr_comp = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Unid_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.Unid_comp) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.Unid_comp, ColumnNames.Unid_comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Unid_comp)
            Else
                Me.Unid_comp = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text goes through SetDoubleAsString before the typed setter. A null column reads back as an
    ''' empty string, not as 0.
    ''' </summary>
    Public Overridable Property s_Prod_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.Prod_comp) Then
                Return String.Empty
            End If
            ' A stored 0 reads as its text, while a null reads as String.Empty, so the two stay
            ' distinct.
            Return Me.GetDoubleAsString(Me.GetField(Me.fields.Prod_comp, ColumnNames.Prod_comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Prod_comp)
            Else
                ' The converted value goes through the Prod_comp setter, so SetDouble does the
                ' actual write.
                Me.Prod_comp = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte text. An empty string nulls the column rather than writing 0.
    ''' </summary>
    Public Overridable Property s_Obrig_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.Obrig_comp) Then
                Return String.Empty
            End If
            ' GetByteAsString runs only when the column holds a value.
            Return Me.GetByteAsString(Me.GetField(Me.fields.Obrig_comp, ColumnNames.Obrig_comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Obrig_comp)
            Else
                ' The result is assigned to a Byte property, so a value outside 0 to 255 cannot
                ' reach the column through here.
                Me.Obrig_comp = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Acab_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.Acab_comp) Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.Acab_comp, ColumnNames.Acab_comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Acab_comp)
            Else
                Me.Acab_comp = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Custo_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.Custo_comp) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.Custo_comp, ColumnNames.Custo_comp))
        End Get
        Set(ByVal Value As String)
            ' An empty string nulls Custo_comp; a single character goes through SetStringAsString.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Custo_comp)
            Else
                Me.Custo_comp = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.Status_comp) Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.Status_comp, ColumnNames.Status_comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Status_comp)
            Else
                Me.Status_comp = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_comp) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.UsrCad_comp, ColumnNames.UsrCad_comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrCad_comp)
            Else
                Me.UsrCad_comp = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CivilPes_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.CivilPes_comp) Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.CivilPes_comp, ColumnNames.CivilPes_comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CivilPes_comp)
            Else
                Me.CivilPes_comp = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AtInat_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.AtInat_comp) Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.AtInat_comp, ColumnNames.AtInat_comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.AtInat_comp)
            Else
                Me.AtInat_comp = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is converted by SetDateTimeAsString. An empty string or Nothing nulls the column.
    ''' </summary>
    Public Overridable Property s_DataCad_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_comp) Then
                Return String.Empty
            End If
            ' Because of the null test, GetDateTimeAsString is never asked to format a null date.
            Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataCad_comp, ColumnNames.DataCad_comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataCad_comp)
            Else
                Me.DataCad_comp = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrAlt_comp) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.UsrAlt_comp, ColumnNames.UsrAlt_comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_comp)
            Else
                Me.UsrAlt_comp = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.DataAlt_comp) Then
                Return String.Empty
            End If
            Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataAlt_comp, ColumnNames.DataAlt_comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataAlt_comp)
            Else
                Me.DataAlt_comp = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_Comp As String
        Get
            If Me.IsColumnNull(ColumnNames.Anexos_Comp) Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.Anexos_Comp, ColumnNames.Anexos_Comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Anexos_Comp)
            Else
                Me.Anexos_Comp = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Categ_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.Categ_comp) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.Categ_comp, ColumnNames.Categ_comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Categ_comp)
            Else
                Me.Categ_comp = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Cap_Comp As String
        Get
            If Me.IsColumnNull(ColumnNames.Cap_Comp) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.Cap_Comp, ColumnNames.Cap_Comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Cap_Comp)
            Else
                Me.Cap_Comp = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NCM_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.NCM_comp) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.NCM_comp, ColumnNames.NCM_comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NCM_comp)
            Else
                Me.NCM_comp = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapEstorno_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.CapEstorno_comp) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.CapEstorno_comp, ColumnNames.CapEstorno_comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CapEstorno_comp)
            Else
                Me.CapEstorno_comp = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short text, converted by SetShortAsString; an empty string nulls the column.
    ''' </summary>
    Public Overridable Property s_NumApi_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.NumApi_comp) Then
                Return String.Empty
            End If
            Return Me.GetShortAsString(Me.GetField(Me.fields.NumApi_comp, ColumnNames.NumApi_comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumApi_comp)
            Else
                ' Assigned to the Short property, so only -32768 to 32767 can reach the column.
                Me.NumApi_comp = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer text, converted by SetIntegerAsString; an empty string nulls the column.
    ''' </summary>
    Public Overridable Property s_NumCsf_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCsf_comp) Then
                Return String.Empty
            End If
            Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumCsf_comp, ColumnNames.NumCsf_comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumCsf_comp)
            Else
                ' Assigned to the Integer property, which limits the value to the 32-bit range.
                Me.NumCsf_comp = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CEST_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.CEST_comp) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.CEST_comp, ColumnNames.CEST_comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CEST_comp)
            Else
                Me.CEST_comp = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapTransacaoFin_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.CapTransacaoFin_comp) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.CapTransacaoFin_comp, ColumnNames.CapTransacaoFin_comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CapTransacaoFin_comp)
            Else
                Me.CapTransacaoFin_comp = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CategMovFin_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.CategMovFin_comp) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.CategMovFin_comp, ColumnNames.CategMovFin_comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CategMovFin_comp)
            Else
                Me.CategMovFin_comp = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcTolEntrega_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcTolEntrega_comp) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcTolEntrega_comp, ColumnNames.PorcTolEntrega_comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.PorcTolEntrega_comp)
            Else
                ' Converted by SetDoubleAsString and written through the Double setter. An empty
                ' string nulls the column instead of writing 0.
                Me.PorcTolEntrega_comp = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcTotPrecoUnit_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcTotPrecoUnit_comp) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcTotPrecoUnit_comp, ColumnNames.PorcTotPrecoUnit_comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.PorcTotPrecoUnit_comp)
            Else
                Me.PorcTotPrecoUnit_comp = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcTotPrecoUnitReducao_comp As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcTotPrecoUnitReducao_comp) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcTotPrecoUnitReducao_comp, ColumnNames.PorcTotPrecoUnitReducao_comp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.PorcTotPrecoUnitReducao_comp)
            Else
                Me.PorcTotPrecoUnitReducao_comp = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property


#End Region

    ''' <summary>
    ''' One Field slot per column, handed to GetField together with the column name. The property
    ''' names follow ColumnNames so that each typed property pairs the right slot with its name.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Auto-properties with no initializer, so each slot starts as Nothing when the entity's
        ''' fields object is created.
        ''' </summary>
        Public Property Cod_comp As Field
        Public Property Descr_comp As Field
        Public Property Unid_comp As Field
        Public Property Prod_comp As Field
        Public Property Obrig_comp As Field
        Public Property Acab_comp As Field
        Public Property Custo_comp As Field
        Public Property Status_comp As Field
        Public Property UsrCad_comp As Field
        Public Property CivilPes_comp As Field
        Public Property AtInat_comp As Field
        Public Property DataCad_comp As Field
        Public Property UsrAlt_comp As Field
        Public Property DataAlt_comp As Field
        Public Property Anexos_Comp As Field
        Public Property Categ_comp As Field
        Public Property Cap_Comp As Field
        Public Property NCM_comp As Field
        Public Property CapEstorno_comp As Field
        Public Property NumApi_comp As Field
        Public Property NumCsf_comp As Field
        Public Property CEST_comp As Field
        Public Property CapTransacaoFin_comp As Field
        Public Property CategMovFin_comp As Field
        Public Property PorcTolEntrega_comp As Field
        Public Property PorcTotPrecoUnit_comp As Field
        ''' <summary>
        ''' Last of the 27 slots, one per ColumnNames constant.
        ''' </summary>
        Public Property PorcTotPrecoUnitReducao_comp As Field

    End Class

End Class
