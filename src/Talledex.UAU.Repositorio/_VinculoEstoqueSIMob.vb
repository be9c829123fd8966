' Maps one database table onto an entity built on SqlClientEntity. It loads rows, exposes each
' column of the current row as typed and string properties, and turns info objects into insert,
' update and delete commands. Filters, aggregates and joins are built through nested clause
' objects that register parameters on the entity's Query. Each of these clauses offers a cached
' property per column and a TearOff path that adds a fresh entry on every read. All command
' builders take their column order from CreateParameters, whose key-last order the positional
' insert markers depend on. AddNew, Insert and Alter run ValidaDados first, and Delete also
' removes the row from the loaded recordset.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' MustInherit, so only a derived class can be instantiated. SqlClientEntity supplies the members
''' this class calls without defining them, among them Query, LoadFromSql, GetField,
''' FindByPrimaryKey, Rewind, MoveNext, RowCount and DefaultView.
''' </summary>
Public MustInherit Class _VinculoEstoqueSIMob
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column for this entity instance. Every typed property passes its
    ''' slot to GetField together with the column name, so the slot and the literal in each call
    ''' must refer to the same column.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' QuerySource is the table name used by every statement here and by the where-parameter
    ''' registration. It must match the "VinculoEstoqueSIMob" literal in the join conditions.
    ''' </summary>
    Public Sub New()
        ' Assigned here so it is already set when Where, Aggregate, LoadAll or a command builder
        ' reads it. Each of them builds SQL text or registers parameters from this value.
        Me.QuerySource = "VinculoEstoqueSIMob"
    End Sub

    ''' <summary>
    ''' Overrides only to delegate. The AddNew(info) overload calls MyBase.AddNew directly, so code
    ''' added to this override would not run when a row is added through the info path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads every row of the table. No parameter list is passed because the statement has no
    ''' markers.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        ' No declaration prefix is built because there is nothing to declare. The table name is
        ' not bracketed here, while LoadByPrimaryKey and GetDeleteCommand write it as
        ' [VinculoEstoqueSIMob]. The Boolean from LoadFromSql is returned as it comes.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row whose identity equals NumVinc_reitensSI, passing the key as a parameter
    ''' rather than in the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumVinc_reitensSI As Long) As Boolean
        ' Holds a single entry that maps the key parameter to the requested value. The same
        ' dictionary produces the declaration text and is then handed to LoadFromSql, so both see
        ' exactly one parameter.
        Dim parametros As New ListDictionary()
        Dim wherePk As String = ""
        ' Parameters.NumVinc_reitensSI builds a new Parameter object on each read, so the
        ' dictionary key is not shared with any command or WhereParameter. Example:
        ' LoadByPrimaryKey(42) stores that new parameter against the value 42.
        parametros.Add(Parameters.NumVinc_reitensSI, NumVinc_reitensSI)
        ' The text from CriaDeclaracaoParametros goes in front of the SELECT. It is built from
        ' the same dictionary that LoadFromSql receives.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' wherePk is still "" at this point, so the text ends with "WHERE ". The clause from
        ' GetWherePrimaryKey is appended in the LoadFromSql call below.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePk
        ' The primary key clause is fetched only after the SELECT prefix is complete. Its text is
        ' the only filter on the query, and nothing else is appended after it.
        wherePk = MyBase.GetWherePrimaryKey()
        ' Declaration text, SELECT and key clause are sent as one text command, with the one-entry
        ' dictionary. The Boolean that LoadFromSql reports is the method's result.
        Return MyBase.LoadFromSql(sql & wherePk, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' A Static local in an instance method holds one value per instance in VB. Each entity
    ''' builds its own VinculoEstoqueSIMobColumnNames on the first call and returns that object
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As VinculoEstoqueSIMobColumnNames
        Static columnNamesInstance As VinculoEstoqueSIMobColumnNames
        ' Only the first call on a given entity takes this branch. Every later call skips the New
        ' and returns the stored object.
        If columnNamesInstance Is Nothing Then
            columnNamesInstance = New VinculoEstoqueSIMobColumnNames()
        End If
        ' The returned object carries only fixed name literals, so reusing one per entity differs
        ' from creating a new one only in reference equality between results.
        Return columnNamesInstance
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the table's columns. Each column property creates its
    ''' WhereParameter once and keeps it, so reading Where.X twice edits one condition.
    ''' TearOff.X adds a new condition on every read, for cases such as two bounds on one
    ''' column.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity passed here is the one the Where property creates this clause with. Every
        ''' property below reaches that entity's Query and QuerySource through this field.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Builds one TearOffWhereParameter per clause on first use and reuses it afterwards. The
        ''' cached column properties below read through this same tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Every property here builds a new WhereParameter with Operand.Equal and registers it
        ''' in the entity's Query on each read. Nothing is cached at this level, so repeated
        ''' reads add repeated conditions.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' A nested VB class may read the private members of its containing class. That is how
            ''' each property below reaches _clause._entity without a public accessor.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Condition on the identity key. Reading this twice adds two equality conditions on
            ''' NumVinc_reitensSI to Query, each with its own Parameter object.
            ''' </summary>
            Public ReadOnly Property NumVinc_reitensSI() As WhereParameter
                Get
                    ' The operand starts as Equal. The object returned is the same one passed
                    ' to AddWhereParemeter, so callers adjust the condition through it.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVinc_reitensSI, Parameters.NumVinc_reitensSI, WhereParameter.Operand.Equal)
                    ' Registered with the entity's QuerySource as the table argument.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on the BigInt column NumReqEst_reitensSi. A fresh Parameter comes from
            ''' Parameters on every read, so no two conditions share a parameter object.
            ''' </summary>
            Public ReadOnly Property NumReqEst_reitensSi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumReqEst_reitensSi, Parameters.NumReqEst_reitensSi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on NumItemReq_reitensSi (BigInt). Two reads, for example to set a lower
            ''' and an upper bound, leave two independent conditions in Query.
            ''' </summary>
            Public ReadOnly Property NumItemReq_reitensSi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumItemReq_reitensSi, Parameters.NumItemReq_reitensSi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on EmpresaReqEst_reitensSi. Its SmallInt parameter limits comparison
            ''' values to the Short range of -32768 to 32767.
            ''' </summary>
            Public ReadOnly Property EmpresaReqEst_reitensSi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaReqEst_reitensSi, Parameters.EmpresaReqEst_reitensSi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on ObraReqEst_reitensSi. The bound parameter is VarChar with 5 as its size
            ''' argument.
            ''' </summary>
            Public ReadOnly Property ObraReqEst_reitensSi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraReqEst_reitensSi, Parameters.ObraReqEst_reitensSi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on InsumoItemReq_reitensSi, a VarChar column whose parameter is created
            ''' with size 10.
            ''' </summary>
            Public ReadOnly Property InsumoItemReq_reitensSi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.InsumoItemReq_reitensSi, Parameters.InsumoItemReq_reitensSi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on UnidadeItemReq_reitensSi, VarChar with size 10. It is one of the three
            ''' columns ValidaDadosNotNull requires on insert.
            ''' </summary>
            Public ReadOnly Property UnidadeItemReq_reitensSi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UnidadeItemReq_reitensSi, Parameters.UnidadeItemReq_reitensSi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on SaldoItemReq_reitensSi. Its parameter is built with adDouble and the
            ''' 18, 9 pair, not with a SqlDbType value.
            ''' </summary>
            Public ReadOnly Property SaldoItemReq_reitensSi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SaldoItemReq_reitensSi, Parameters.SaldoItemReq_reitensSi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on QuantidadeItemReq_reitensSi, another adDouble column with the 18, 9
            ''' pair.
            ''' </summary>
            Public ReadOnly Property QuantidadeItemReq_reitensSi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QuantidadeItemReq_reitensSi, Parameters.QuantidadeItemReq_reitensSi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on PrecoUnitItemReq_reitensSi, adDouble with 18 and 9 like the other
            ''' Double columns.
            ''' </summary>
            Public ReadOnly Property PrecoUnitItemReq_reitensSi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoUnitItemReq_reitensSi, Parameters.PrecoUnitItemReq_reitensSi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on CasasDecItemReq_reitensSi, a SmallInt column read through the Short
            ''' property.
            ''' </summary>
            Public ReadOnly Property CasasDecItemReq_reitensSi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CasasDecItemReq_reitensSi, Parameters.CasasDecItemReq_reitensSi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on CategoriaInsumo_reitensSi, VarChar sized 10. This is the first column
            ''' that AddNew and GetInfoData treat as nullable.
            ''' </summary>
            Public ReadOnly Property CategoriaInsumo_reitensSi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CategoriaInsumo_reitensSi, Parameters.CategoriaInsumo_reitensSi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on DescCategInsumo_reitensSi, VarChar sized 100.
            ''' </summary>
            Public ReadOnly Property DescCategInsumo_reitensSi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescCategInsumo_reitensSi, Parameters.DescCategInsumo_reitensSi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on CodContrato_reitensSi, a BigInt column copied with a null check in
            ''' AddNew and GetInfoData.
            ''' </summary>
            Public ReadOnly Property CodContrato_reitensSi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodContrato_reitensSi, Parameters.CodContrato_reitensSi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on Item_reitensSi, VarChar sized 10. It is unrelated to the Item method
            ''' that moves the cursor.
            ''' </summary>
            Public ReadOnly Property Item_reitensSi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_reitensSi, Parameters.Item_reitensSi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on MesReferencia_reitensSi, bound through a DateTime parameter.
            ''' </summary>
            Public ReadOnly Property MesReferencia_reitensSi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MesReferencia_reitensSi, Parameters.MesReferencia_reitensSi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on NumeroItemContrato_reitensSi, the only column whose parameter is Int.
            ''' </summary>
            Public ReadOnly Property NumeroItemContrato_reitensSi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumeroItemContrato_reitensSi, Parameters.NumeroItemContrato_reitensSi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on Produto_reitensSi, BigInt.
            ''' </summary>
            Public ReadOnly Property Produto_reitensSi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Produto_reitensSi, Parameters.Produto_reitensSi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on DescProduto_reitensSi, VarChar sized 100.
            ''' </summary>
            Public ReadOnly Property DescProduto_reitensSi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescProduto_reitensSi, Parameters.DescProduto_reitensSi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on Servico_reitensSi, VarChar sized 10.
            ''' </summary>
            Public ReadOnly Property Servico_reitensSi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Servico_reitensSi, Parameters.Servico_reitensSi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on DescServico_reitensSi, VarChar sized 100.
            ''' </summary>
            Public ReadOnly Property DescServico_reitensSi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescServico_reitensSi, Parameters.DescServico_reitensSi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on Percent_reitensSi, adDouble with 18 and 9. It is the last data column
            ''' CreateParameters appends before the key.
            ''' </summary>
            Public ReadOnly Property Percent_reitensSi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Percent_reitensSi, Parameters.Percent_reitensSi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The owning WhereClause, set once in the constructor. Every property above goes
            ''' through it to the entity.
            ''' </summary>
            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Cached after the first read. The same parameter comes back until WhereClauseReset
        ''' clears it.
        ''' </summary>
        Public ReadOnly Property NumVinc_reitensSI() As WhereParameter 
            Get
                ' The null test is the only gate. Once the TearOff read has registered a key
                ' condition, this field holds it, and Where adds no further condition on the key.
                If _NumVinc_reitensSI_W Is Nothing Then
                    _NumVinc_reitensSI_W = TearOff.NumVinc_reitensSI
                End If
                Return _NumVinc_reitensSI_W
            End Get
        End Property

        ''' <summary>
        ''' Example: reading Where.NumReqEst_reitensSi three times registers one condition. Reading
        ''' TearOff.NumReqEst_reitensSi three times registers three.
        ''' </summary>
        Public ReadOnly Property NumReqEst_reitensSi() As WhereParameter 
            Get
                If _NumReqEst_reitensSi_W Is Nothing Then
                    _NumReqEst_reitensSi_W = TearOff.NumReqEst_reitensSi
                End If
                Return _NumReqEst_reitensSi_W
            End Get
        End Property

        ''' <summary>
        ''' The stored WhereParameter is the very object the TearOff read registered in Query, so a
        ''' change made through the cached property changes the registered condition.
        ''' </summary>
        Public ReadOnly Property NumItemReq_reitensSi() As WhereParameter 
            Get
                If _NumItemReq_reitensSi_W Is Nothing Then
                    _NumItemReq_reitensSi_W = TearOff.NumItemReq_reitensSi
                End If
                Return _NumItemReq_reitensSi_W
            End Get
        End Property

        ''' <summary>
        ''' After WhereClauseReset sets the field back to Nothing, the next read registers a
        ''' brand-new condition on EmpresaReqEst_reitensSi.
        ''' </summary>
        Public ReadOnly Property EmpresaReqEst_reitensSi() As WhereParameter 
            Get
                If _EmpresaReqEst_reitensSi_W Is Nothing Then
                    _EmpresaReqEst_reitensSi_W = TearOff.EmpresaReqEst_reitensSi
                End If
                Return _EmpresaReqEst_reitensSi_W
            End Get
        End Property

        ''' <summary>
        ''' Reading Where.ObraReqEst_reitensSi and also TearOff.ObraReqEst_reitensSi yields two
        ''' conditions on the same column. One is cached here, and the other is held only by the
        ''' caller.
        ''' </summary>
        Public ReadOnly Property ObraReqEst_reitensSi() As WhereParameter 
            Get
                If _ObraReqEst_reitensSi_W Is Nothing Then
                    _ObraReqEst_reitensSi_W = TearOff.ObraReqEst_reitensSi
                End If
                Return _ObraReqEst_reitensSi_W
            End Get
        End Property

        ''' <summary>
        ''' For InsumoItemReq_reitensSi this field is the only reference the clause keeps to the
        ''' condition it added. The query holds the other.
        ''' </summary>
        Public ReadOnly Property InsumoItemReq_reitensSi() As WhereParameter 
            Get
                If _InsumoItemReq_reitensSi_W Is Nothing Then
                    _InsumoItemReq_reitensSi_W = TearOff.InsumoItemReq_reitensSi
                End If
                Return _InsumoItemReq_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property UnidadeItemReq_reitensSi() As WhereParameter 
            Get
                If _UnidadeItemReq_reitensSi_W Is Nothing Then
                    _UnidadeItemReq_reitensSi_W = TearOff.UnidadeItemReq_reitensSi
                End If
                Return _UnidadeItemReq_reitensSi_W
            End Get
        End Property

        ''' <summary>
        ''' Example for the Double column SaldoItemReq_reitensSi: a first read creates and registers
        ''' the parameter, and a second read returns that same object without touching Query.
        ''' </summary>
        Public ReadOnly Property SaldoItemReq_reitensSi() As WhereParameter 
            Get
                If _SaldoItemReq_reitensSi_W Is Nothing Then
                    _SaldoItemReq_reitensSi_W = TearOff.SaldoItemReq_reitensSi
                End If
                Return _SaldoItemReq_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property QuantidadeItemReq_reitensSi() As WhereParameter 
            Get
                If _QuantidadeItemReq_reitensSi_W Is Nothing Then
                    _QuantidadeItemReq_reitensSi_W = TearOff.QuantidadeItemReq_reitensSi
                End If
                Return _QuantidadeItemReq_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property PrecoUnitItemReq_reitensSi() As WhereParameter 
            Get
                If _PrecoUnitItemReq_reitensSi_W Is Nothing Then
                    _PrecoUnitItemReq_reitensSi_W = TearOff.PrecoUnitItemReq_reitensSi
                End If
                Return _PrecoUnitItemReq_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property CasasDecItemReq_reitensSi() As WhereParameter 
            Get
                If _CasasDecItemReq_reitensSi_W Is Nothing Then
                    _CasasDecItemReq_reitensSi_W = TearOff.CasasDecItemReq_reitensSi
                End If
                Return _CasasDecItemReq_reitensSi_W
            End Get
        End Property

        ''' <summary>
        ''' The same lazy rule holds for the optional CategoriaInsumo_reitensSi. Filtering on it
        ''' registers an Equal condition regardless of whether its rows hold null.
        ''' </summary>
        Public ReadOnly Property CategoriaInsumo_reitensSi() As WhereParameter 
            Get
                If _CategoriaInsumo_reitensSi_W Is Nothing Then
                    _CategoriaInsumo_reitensSi_W = TearOff.CategoriaInsumo_reitensSi
                End If
                Return _CategoriaInsumo_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property DescCategInsumo_reitensSi() As WhereParameter 
            Get
                If _DescCategInsumo_reitensSi_W Is Nothing Then
                    _DescCategInsumo_reitensSi_W = TearOff.DescCategInsumo_reitensSi
                End If
                Return _DescCategInsumo_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property CodContrato_reitensSi() As WhereParameter 
            Get
                If _CodContrato_reitensSi_W Is Nothing Then
                    _CodContrato_reitensSi_W = TearOff.CodContrato_reitensSi
                End If
                Return _CodContrato_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property Item_reitensSi() As WhereParameter 
            Get
                If _Item_reitensSi_W Is Nothing Then
                    _Item_reitensSi_W = TearOff.Item_reitensSi
                End If
                Return _Item_reitensSi_W
            End Get
        End Property

        ''' <summary>
        ''' The DateTime condition on MesReferencia_reitensSi is created once per clause. A second
        ''' period filter on it would need the TearOff path.
        ''' </summary>
        Public ReadOnly Property MesReferencia_reitensSi() As WhereParameter 
            Get
                If _MesReferencia_reitensSi_W Is Nothing Then
                    _MesReferencia_reitensSi_W = TearOff.MesReferencia_reitensSi
                End If
                Return _MesReferencia_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property NumeroItemContrato_reitensSi() As WhereParameter 
            Get
                If _NumeroItemContrato_reitensSi_W Is Nothing Then
                    _NumeroItemContrato_reitensSi_W = TearOff.NumeroItemContrato_reitensSi
                End If
                Return _NumeroItemContrato_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property Produto_reitensSi() As WhereParameter 
            Get
                If _Produto_reitensSi_W Is Nothing Then
                    _Produto_reitensSi_W = TearOff.Produto_reitensSi
                End If
                Return _Produto_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property DescProduto_reitensSi() As WhereParameter 
            Get
                If _DescProduto_reitensSi_W Is Nothing Then
                    _DescProduto_reitensSi_W = TearOff.DescProduto_reitensSi
                End If
                Return _DescProduto_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property Servico_reitensSi() As WhereParameter 
            Get
                If _Servico_reitensSi_W Is Nothing Then
                    _Servico_reitensSi_W = TearOff.Servico_reitensSi
                End If
                Return _Servico_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property DescServico_reitensSi() As WhereParameter 
            Get
                If _DescServico_reitensSi_W Is Nothing Then
                    _DescServico_reitensSi_W = TearOff.DescServico_reitensSi
                End If
                Return _DescServico_reitensSi_W
            End Get
        End Property

        ''' <summary>
        ''' Last cached Where property. A new column needs a property here, a TearOff property, a
        ''' field and a line in WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Percent_reitensSi() As WhereParameter 
            Get
                If _Percent_reitensSi_W Is Nothing Then
                    _Percent_reitensSi_W = TearOff.Percent_reitensSi
                End If
                Return _Percent_reitensSi_W
            End Get
        End Property


        ''' <summary>
        ''' Clears the cached parameters together with the query's where list. Clearing only the
        ''' cache would leave conditions active that no property can reach. Clearing only the
        ''' query would let a cached property hand out a parameter the query no longer uses.
        ''' </summary>
        Public Sub WhereClauseReset()
        
            ' Each of the 22 cached fields is cleared, one per column property above. A column
            ' left out here would keep returning a parameter that the flush has removed from
            ' Query.
            _NumVinc_reitensSI_W = Nothing
            _NumReqEst_reitensSi_W = Nothing
            _NumItemReq_reitensSi_W = Nothing
            _EmpresaReqEst_reitensSi_W = Nothing
            _ObraReqEst_reitensSi_W = Nothing
            _InsumoItemReq_reitensSi_W = Nothing
            _UnidadeItemReq_reitensSi_W = Nothing
            _SaldoItemReq_reitensSi_W = Nothing
            _QuantidadeItemReq_reitensSi_W = Nothing
            _PrecoUnitItemReq_reitensSi_W = Nothing
            _CasasDecItemReq_reitensSi_W = Nothing
            _CategoriaInsumo_reitensSi_W = Nothing
            _DescCategInsumo_reitensSi_W = Nothing
            _CodContrato_reitensSi_W = Nothing
            _Item_reitensSi_W = Nothing
            _MesReferencia_reitensSi_W = Nothing
            _NumeroItemContrato_reitensSi_W = Nothing
            _Produto_reitensSi_W = Nothing
            _DescProduto_reitensSi_W = Nothing
            _Servico_reitensSi_W = Nothing
            _DescServico_reitensSi_W = Nothing
            _Percent_reitensSi_W = Nothing
            ' The flush acts on the entity's Query, so conditions added through TearOff, which
            ' were never cached in this clause, are cleared as well.
            Me._entity.Query.FlushWhereParameters()
        
        End Sub
    

        ''' <summary>
        ''' All 22 fields start as Nothing. That is what makes the first read of each Where property
        ''' register its condition.
        ''' </summary>
        Private _NumVinc_reitensSI_W As WhereParameter = Nothing
        Private _NumReqEst_reitensSi_W As WhereParameter = Nothing
        Private _NumItemReq_reitensSi_W As WhereParameter = Nothing
        Private _EmpresaReqEst_reitensSi_W As WhereParameter = Nothing
        Private _ObraReqEst_reitensSi_W As WhereParameter = Nothing
        Private _InsumoItemReq_reitensSi_W As WhereParameter = Nothing
        Private _UnidadeItemReq_reitensSi_W As WhereParameter = Nothing
        Private _SaldoItemReq_reitensSi_W As WhereParameter = Nothing
        Private _QuantidadeItemReq_reitensSi_W As WhereParameter = Nothing
        Private _PrecoUnitItemReq_reitensSi_W As WhereParameter = Nothing
        Private _CasasDecItemReq_reitensSi_W As WhereParameter = Nothing
        Private _CategoriaInsumo_reitensSi_W As WhereParameter = Nothing
        Private _DescCategInsumo_reitensSi_W As WhereParameter = Nothing
        Private _CodContrato_reitensSi_W As WhereParameter = Nothing
        Private _Item_reitensSi_W As WhereParameter = Nothing
        Private _MesReferencia_reitensSi_W As WhereParameter = Nothing
        Private _NumeroItemContrato_reitensSi_W As WhereParameter = Nothing
        Private _Produto_reitensSi_W As WhereParameter = Nothing
        Private _DescProduto_reitensSi_W As WhereParameter = Nothing
        Private _Servico_reitensSi_W As WhereParameter = Nothing
        Private _DescServico_reitensSi_W As WhereParameter = Nothing
        Private _Percent_reitensSi_W As WhereParameter = Nothing

        ''' <summary>
        ''' Assigned only in the constructor, so every condition this clause registers goes to the
        ''' same entity's Query.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created on the first TearOff read and then shared by every cached property of this
        ''' clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first access and reused afterwards.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            ' Until the first read the field stays Nothing and no WhereClause exists. The clause
            ' is created with Me, which binds it to this entity.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Holds the single WhereClause for this entity. The cached WhereParameters live inside it and
    ''' last as long as it does.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates. TearOff properties add a new AggregateParameter to
    ''' Query on every read, while this class's properties create one per column and keep it
    ''' until AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' Binds the clause to one entity. Every AddAggregateParameter call made through it goes to
        ''' that entity's Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One TearOffAggregateParameter per clause, built on first use and handed this clause as
        ''' its owner.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Stores the owning clause. As with the Where tear-off, this nested class reads the
            ''' clause's private _entity directly.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumVinc_reitensSI() As AggregateParameter
                Get
                    ' No operand here. The parameter carries only the column name and its
                    ' Parameter definition.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVinc_reitensSI, Parameters.NumVinc_reitensSI)
                    ' Unlike AddWhereParemeter, AddAggregateParameter takes no table argument, so
                    ' QuerySource is not passed for aggregates.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read adds one more aggregate entry on NumReqEst_reitensSi. Two reads give two
            ''' entries, each with its own Parameter.
            ''' </summary>
            Public ReadOnly Property NumReqEst_reitensSi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumReqEst_reitensSi, Parameters.NumReqEst_reitensSi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumItemReq_reitensSi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumItemReq_reitensSi, Parameters.NumItemReq_reitensSi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaReqEst_reitensSi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaReqEst_reitensSi, Parameters.EmpresaReqEst_reitensSi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The aggregate entry on the VarChar(5) column ObraReqEst_reitensSi carries its sized
            ''' parameter like any other column.
            ''' </summary>
            Public ReadOnly Property ObraReqEst_reitensSi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraReqEst_reitensSi, Parameters.ObraReqEst_reitensSi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InsumoItemReq_reitensSi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsumoItemReq_reitensSi, Parameters.InsumoItemReq_reitensSi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UnidadeItemReq_reitensSi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UnidadeItemReq_reitensSi, Parameters.UnidadeItemReq_reitensSi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Aggregate on SaldoItemReq_reitensSi. Its parameter carries the adDouble 18, 9
            ''' definition.
            ''' </summary>
            Public ReadOnly Property SaldoItemReq_reitensSi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SaldoItemReq_reitensSi, Parameters.SaldoItemReq_reitensSi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QuantidadeItemReq_reitensSi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QuantidadeItemReq_reitensSi, Parameters.QuantidadeItemReq_reitensSi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PrecoUnitItemReq_reitensSi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoUnitItemReq_reitensSi, Parameters.PrecoUnitItemReq_reitensSi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CasasDecItemReq_reitensSi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CasasDecItemReq_reitensSi, Parameters.CasasDecItemReq_reitensSi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CategoriaInsumo_reitensSi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CategoriaInsumo_reitensSi, Parameters.CategoriaInsumo_reitensSi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescCategInsumo_reitensSi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescCategInsumo_reitensSi, Parameters.DescCategInsumo_reitensSi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodContrato_reitensSi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodContrato_reitensSi, Parameters.CodContrato_reitensSi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_reitensSi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_reitensSi, Parameters.Item_reitensSi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Aggregate on the DateTime column MesReferencia_reitensSi.
            ''' </summary>
            Public ReadOnly Property MesReferencia_reitensSi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesReferencia_reitensSi, Parameters.MesReferencia_reitensSi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumeroItemContrato_reitensSi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumeroItemContrato_reitensSi, Parameters.NumeroItemContrato_reitensSi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Produto_reitensSi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Produto_reitensSi, Parameters.Produto_reitensSi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescProduto_reitensSi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescProduto_reitensSi, Parameters.DescProduto_reitensSi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Servico_reitensSi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Servico_reitensSi, Parameters.Servico_reitensSi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescServico_reitensSi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescServico_reitensSi, Parameters.DescServico_reitensSi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Final tear-off aggregate property. A new column needs a matching property here, a
            ''' cached property, a field and a line in AggregateClauseReset.
            ''' </summary>
            Public ReadOnly Property Percent_reitensSi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Percent_reitensSi, Parameters.Percent_reitensSi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The owning AggregateClause, read for _entity on every property access.
            ''' </summary>
            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Cached after the first read, like the Where properties.
        ''' </summary>
        Public ReadOnly Property NumVinc_reitensSI() As AggregateParameter 
            Get
                ' As with Where, the first read registers through TearOff. Later reads return the
                ' stored AggregateParameter without adding another entry.
                If _NumVinc_reitensSI_W Is Nothing Then
                    _NumVinc_reitensSI_W = TearOff.NumVinc_reitensSI
                End If
                Return _NumVinc_reitensSI_W
            End Get
        End Property

        Public ReadOnly Property NumReqEst_reitensSi() As AggregateParameter 
            Get
                If _NumReqEst_reitensSi_W Is Nothing Then
                    _NumReqEst_reitensSi_W = TearOff.NumReqEst_reitensSi
                End If
                Return _NumReqEst_reitensSi_W
            End Get
        End Property

        ''' <summary>
        ''' Example: Aggregate.NumItemReq_reitensSi read twice leaves one aggregate on that column.
        ''' Aggregate.TearOff.NumItemReq_reitensSi read twice leaves two.
        ''' </summary>
        Public ReadOnly Property NumItemReq_reitensSi() As AggregateParameter 
            Get
                If _NumItemReq_reitensSi_W Is Nothing Then
                    _NumItemReq_reitensSi_W = TearOff.NumItemReq_reitensSi
                End If
                Return _NumItemReq_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property EmpresaReqEst_reitensSi() As AggregateParameter 
            Get
                If _EmpresaReqEst_reitensSi_W Is Nothing Then
                    _EmpresaReqEst_reitensSi_W = TearOff.EmpresaReqEst_reitensSi
                End If
                Return _EmpresaReqEst_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property ObraReqEst_reitensSi() As AggregateParameter 
            Get
                If _ObraReqEst_reitensSi_W Is Nothing Then
                    _ObraReqEst_reitensSi_W = TearOff.ObraReqEst_reitensSi
                End If
                Return _ObraReqEst_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property InsumoItemReq_reitensSi() As AggregateParameter 
            Get
                If _InsumoItemReq_reitensSi_W Is Nothing Then
                    _InsumoItemReq_reitensSi_W = TearOff.InsumoItemReq_reitensSi
                End If
                Return _InsumoItemReq_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property UnidadeItemReq_reitensSi() As AggregateParameter 
            Get
                If _UnidadeItemReq_reitensSi_W Is Nothing Then
                    _UnidadeItemReq_reitensSi_W = TearOff.UnidadeItemReq_reitensSi
                End If
                Return _UnidadeItemReq_reitensSi_W
            End Get
        End Property

        ''' <summary>
        ''' The cached aggregate on SaldoItemReq_reitensSi persists across queries until
        ''' AggregateClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property SaldoItemReq_reitensSi() As AggregateParameter 
            Get
                If _SaldoItemReq_reitensSi_W Is Nothing Then
                    _SaldoItemReq_reitensSi_W = TearOff.SaldoItemReq_reitensSi
                End If
                Return _SaldoItemReq_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property QuantidadeItemReq_reitensSi() As AggregateParameter 
            Get
                If _QuantidadeItemReq_reitensSi_W Is Nothing Then
                    _QuantidadeItemReq_reitensSi_W = TearOff.QuantidadeItemReq_reitensSi
                End If
                Return _QuantidadeItemReq_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property PrecoUnitItemReq_reitensSi() As AggregateParameter 
            Get
                If _PrecoUnitItemReq_reitensSi_W Is Nothing Then
                    _PrecoUnitItemReq_reitensSi_W = TearOff.PrecoUnitItemReq_reitensSi
                End If
                Return _PrecoUnitItemReq_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property CasasDecItemReq_reitensSi() As AggregateParameter 
            Get
                If _CasasDecItemReq_reitensSi_W Is Nothing Then
                    _CasasDecItemReq_reitensSi_W = TearOff.CasasDecItemReq_reitensSi
                End If
                Return _CasasDecItemReq_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property CategoriaInsumo_reitensSi() As AggregateParameter 
            Get
                If _CategoriaInsumo_reitensSi_W Is Nothing Then
                    _CategoriaInsumo_reitensSi_W = TearOff.CategoriaInsumo_reitensSi
                End If
                Return _CategoriaInsumo_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property DescCategInsumo_reitensSi() As AggregateParameter 
            Get
                If _DescCategInsumo_reitensSi_W Is Nothing Then
                    _DescCategInsumo_reitensSi_W = TearOff.DescCategInsumo_reitensSi
                End If
                Return _DescCategInsumo_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property CodContrato_reitensSi() As AggregateParameter 
            Get
                If _CodContrato_reitensSi_W Is Nothing Then
                    _CodContrato_reitensSi_W = TearOff.CodContrato_reitensSi
                End If
                Return _CodContrato_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property Item_reitensSi() As AggregateParameter 
            Get
                If _Item_reitensSi_W Is Nothing Then
                    _Item_reitensSi_W = TearOff.Item_reitensSi
                End If
                Return _Item_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property MesReferencia_reitensSi() As AggregateParameter 
            Get
                If _MesReferencia_reitensSi_W Is Nothing Then
                    _MesReferencia_reitensSi_W = TearOff.MesReferencia_reitensSi
                End If
                Return _MesReferencia_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property NumeroItemContrato_reitensSi() As AggregateParameter 
            Get
                If _NumeroItemContrato_reitensSi_W Is Nothing Then
                    _NumeroItemContrato_reitensSi_W = TearOff.NumeroItemContrato_reitensSi
                End If
                Return _NumeroItemContrato_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property Produto_reitensSi() As AggregateParameter 
            Get
                If _Produto_reitensSi_W Is Nothing Then
                    _Produto_reitensSi_W = TearOff.Produto_reitensSi
                End If
                Return _Produto_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property DescProduto_reitensSi() As AggregateParameter 
            Get
                If _DescProduto_reitensSi_W Is Nothing Then
                    _DescProduto_reitensSi_W = TearOff.DescProduto_reitensSi
                End If
                Return _DescProduto_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property Servico_reitensSi() As AggregateParameter 
            Get
                If _Servico_reitensSi_W Is Nothing Then
                    _Servico_reitensSi_W = TearOff.Servico_reitensSi
                End If
                Return _Servico_reitensSi_W
            End Get
        End Property

        Public ReadOnly Property DescServico_reitensSi() As AggregateParameter 
            Get
                If _DescServico_reitensSi_W Is Nothing Then
                    _DescServico_reitensSi_W = TearOff.DescServico_reitensSi
                End If
                Return _DescServico_reitensSi_W
            End Get
        End Property

        ''' <summary>
        ''' Last cached aggregate property. Its field is cleared in AggregateClauseReset along with
        ''' the other 21.
        ''' </summary>
        Public ReadOnly Property Percent_reitensSi() As AggregateParameter 
            Get
                If _Percent_reitensSi_W Is Nothing Then
                    _Percent_reitensSi_W = TearOff.Percent_reitensSi
                End If
                Return _Percent_reitensSi_W
            End Get
        End Property



        ''' <summary>
        ''' Same pairing as WhereClauseReset: the cached parameters and the query's aggregate
        ''' list are cleared together so they cannot drift apart.
        ''' </summary>
        Public Sub AggregateClauseReset()
        
            ' Each of the 22 fields has a line here. A field skipped here would keep handing out
            ' an AggregateParameter that the query no longer holds after the flush.
            _NumVinc_reitensSI_W = Nothing
            _NumReqEst_reitensSi_W = Nothing
            _NumItemReq_reitensSi_W = Nothing
            _EmpresaReqEst_reitensSi_W = Nothing
            _ObraReqEst_reitensSi_W = Nothing
            _InsumoItemReq_reitensSi_W = Nothing
            _UnidadeItemReq_reitensSi_W = Nothing
            _SaldoItemReq_reitensSi_W = Nothing
            _QuantidadeItemReq_reitensSi_W = Nothing
            _PrecoUnitItemReq_reitensSi_W = Nothing
            _CasasDecItemReq_reitensSi_W = Nothing
            _CategoriaInsumo_reitensSi_W = Nothing
            _DescCategInsumo_reitensSi_W = Nothing
            _CodContrato_reitensSi_W = Nothing
            _Item_reitensSi_W = Nothing
            _MesReferencia_reitensSi_W = Nothing
            _NumeroItemContrato_reitensSi_W = Nothing
            _Produto_reitensSi_W = Nothing
            _DescProduto_reitensSi_W = Nothing
            _Servico_reitensSi_W = Nothing
            _DescServico_reitensSi_W = Nothing
            _Percent_reitensSi_W = Nothing
            ' Runs after the fields are cleared, so entries added through TearOff, which were
            ' never cached, also leave the query's aggregate list.
            Me._entity.Query.FlushAggregateParameters()
        
        End Sub
    

        ''' <summary>
        ''' Dim at class level is Private in VB, so these have the same visibility as the
        ''' Private fields of WhereClause.
        ''' </summary>
        Dim _NumVinc_reitensSI_W As AggregateParameter = Nothing
        Dim _NumReqEst_reitensSi_W As AggregateParameter = Nothing
        Dim _NumItemReq_reitensSi_W As AggregateParameter = Nothing
        Dim _EmpresaReqEst_reitensSi_W As AggregateParameter = Nothing
        Dim _ObraReqEst_reitensSi_W As AggregateParameter = Nothing
        Dim _InsumoItemReq_reitensSi_W As AggregateParameter = Nothing
        Dim _UnidadeItemReq_reitensSi_W As AggregateParameter = Nothing
        Dim _SaldoItemReq_reitensSi_W As AggregateParameter = Nothing
        Dim _QuantidadeItemReq_reitensSi_W As AggregateParameter = Nothing
        Dim _PrecoUnitItemReq_reitensSi_W As AggregateParameter = Nothing
        Dim _CasasDecItemReq_reitensSi_W As AggregateParameter = Nothing
        Dim _CategoriaInsumo_reitensSi_W As AggregateParameter = Nothing
        Dim _DescCategInsumo_reitensSi_W As AggregateParameter = Nothing
        Dim _CodContrato_reitensSi_W As AggregateParameter = Nothing
        Dim _Item_reitensSi_W As AggregateParameter = Nothing
        Dim _MesReferencia_reitensSi_W As AggregateParameter = Nothing
        Dim _NumeroItemContrato_reitensSi_W As AggregateParameter = Nothing
        Dim _Produto_reitensSi_W As AggregateParameter = Nothing
        Dim _DescProduto_reitensSi_W As AggregateParameter = Nothing
        Dim _Servico_reitensSi_W As AggregateParameter = Nothing
        Dim _DescServico_reitensSi_W As AggregateParameter = Nothing
        Dim _Percent_reitensSi_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Set in the constructor only. The clause never switches to another entity.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Built on the first TearOff read and reused by every cached aggregate property.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' One AggregateClause per entity, created on first access and reused.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            ' Created with Me on first read, binding the aggregate clause to this entity. Later
            ' reads return the same clause.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Aggregate is first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region	

    ''' <summary>
    ''' The insert and the identity read-back run in one command text, so the new key arrives in
    ''' the output parameter of the same execution.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        ' A new ADO command on every call, so no parameter or text carries over from an earlier
        ' insert.
        Dim cmd As Command = New CommandClass()
        Dim columnList As New System.Text.StringBuilder()
        Dim values As New System.Text.StringBuilder()

        ' Text command type, because the INSERT statement is assembled below from the parameter
        ' names.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Fills the command with 22 parameters: the 21 data columns followed by the key.
        CreateParameters(cmd)

        ' Create Parameter List.
        For Each p As Parameter In cmd.Parameters()
            ' The identity column is left out of both lists because the database assigns it.
            ' Its value comes back through the output parameter instead.
            If p.Name <> Parameters.NumVinc_reitensSI.Name Then
                ' Brackets go around each derived name, so the column text is emitted as [name] in
                ' the INSERT list.
                columnList.Append("[")
                ' Column names are derived from parameter names with "@" removed. Every
                ' parameter name must therefore be "@" followed by the exact column name:
                ' "@SaldoItemReq_reitensSi" becomes [SaldoItemReq_reitensSi].
                columnList.Append(p.Name.Replace("@", ""))
                columnList.Append("],")

                ' The marker is appended in the same iteration as its column name, so marker n and
                ' column n always belong to the same parameter. The key is skipped in both.
                values.Append("?,")
            End If
        Next

        Dim identityPara As Parameter = New ParameterClass()

        ' The identity parameter is looked up by name in the command's own collection. That
        ' way the output direction is set on the instance that was actually appended. It stays
        ' out of the column list but still binds to the last marker.
        identityPara = cmd.Parameters(Parameters.NumVinc_reitensSI.Name)
        ' The output direction lets the value assigned by the trailing SELECT come back in this
        ' parameter. SCOPE_IDENTITY() returns the last identity created in the current scope, so
        ' an identity produced by a trigger on another table does not land here.
        identityPara.Direction = ParameterDirectionEnum.adParamOutput

        ' ADO binds "?" markers by position, so the column list, the value markers and the
        ' parameter collection must share one order. ToString(0, Length - 1) drops the
        ' trailing comma, so "[A],[B]," becomes "[A],[B]". With 21 data columns the text reads
        ' INSERT INTO [VinculoEstoqueSIMob] ([NumReqEst_reitensSi],...,[Percent_reitensSi])
        ' VALUES (?,...,?) SELECT ? = SCOPE_IDENTITY(). That makes 22 markers, and the last
        ' one is the identity output.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  " _
            ,  New Object() {Me.QuerySource, columnList.ToString(0, columnList.Length - 1), values.ToString(0, values.Length - 1), "?"} _
        )

        ' The command is returned without being executed. Running it and reading the output
        ' parameter are left to the caller.
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same CreateParameters list as insert, key last. GetSQLUpdate builds the text
    ''' from that collection, so the set of updated columns follows the list too.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        ' A new command on each call, like the insert builder.
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Appends the same 22 parameters in the same order as for insert. The key is included in
        ' the collection handed on.
        CreateParameters(cmd)
        ' GetSQLUpdate receives the whole collection and returns the command text. How it divides
        ' the parameters between SET and WHERE is decided in that base method.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Binds only the key parameter. Other column values play no part in the delete.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sqlText As New System.Text.StringBuilder()
        ' A new command for each delete.
        Dim cmd As Command = New CommandClass()
    
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' A fresh key parameter, with no value assigned in this method. It is the only parameter
        ' in the command, so the DELETE cannot bind any other column.
        cmd.Parameters.Append(Parameters.NumVinc_reitensSI)
        ' The CriaDeclaracaoParametros text goes first, and the DELETE is appended to it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The bracketed table name and the base class's primary key clause complete the text after
        ' the declaration prefix.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The append order here is the binding order for the positional markers that
    ''' GetInsertCommand builds. Adding a column means appending its Parameters property here.
    ''' The insert column list then picks it up from the parameter name, and GetSQLUpdate
    ''' receives it through cmd.Parameters.
    ''' </summary>
    Private Sub CreateParameters(cmd As Command)
        ' First appended means first bound. NumReqEst_reitensSi takes the first marker of the
        ' insert's VALUES list, and each following line takes the next marker.
        cmd.Parameters.Append(Parameters.NumReqEst_reitensSi)
        cmd.Parameters.Append(Parameters.NumItemReq_reitensSi)
        cmd.Parameters.Append(Parameters.EmpresaReqEst_reitensSi)
        cmd.Parameters.Append(Parameters.ObraReqEst_reitensSi)
        cmd.Parameters.Append(Parameters.InsumoItemReq_reitensSi)
        cmd.Parameters.Append(Parameters.UnidadeItemReq_reitensSi)
        cmd.Parameters.Append(Parameters.SaldoItemReq_reitensSi)
        ' Position 8, QuantidadeItemReq_reitensSi, follows SaldoItemReq_reitensSi. Both are
        ' adDouble, so swapping these two lines would not raise a type error but would store each
        ' value in the other's column.
        cmd.Parameters.Append(Parameters.QuantidadeItemReq_reitensSi)
        cmd.Parameters.Append(Parameters.PrecoUnitItemReq_reitensSi)
        cmd.Parameters.Append(Parameters.CasasDecItemReq_reitensSi)
        cmd.Parameters.Append(Parameters.CategoriaInsumo_reitensSi)
        cmd.Parameters.Append(Parameters.DescCategInsumo_reitensSi)
        cmd.Parameters.Append(Parameters.CodContrato_reitensSi)
        cmd.Parameters.Append(Parameters.Item_reitensSi)
        ' Position 15 is the DateTime column. A string or numeric parameter moved into this slot
        ' would be bound to MesReferencia_reitensSi.
        cmd.Parameters.Append(Parameters.MesReferencia_reitensSi)
        cmd.Parameters.Append(Parameters.NumeroItemContrato_reitensSi)
        cmd.Parameters.Append(Parameters.Produto_reitensSi)
        cmd.Parameters.Append(Parameters.DescProduto_reitensSi)
        cmd.Parameters.Append(Parameters.Servico_reitensSi)
        cmd.Parameters.Append(Parameters.DescServico_reitensSi)
        ' Percent_reitensSi is the 21st data parameter. It binds to the last marker of VALUES,
        ' just before the identity marker.
        cmd.Parameters.Append(Parameters.Percent_reitensSi)
        ' NumVinc_reitensSI is appended last on purpose. Insert leaves it out of the column
        ' list and binds it to the final "?" of the SCOPE_IDENTITY select. If it were appended
        ' earlier, every data value after it would bind to the wrong column.
        cmd.Parameters.Append(Parameters.NumVinc_reitensSI)
    End Sub

    ''' <summary>
    ''' The only key column is also the identity column returned by GetIdentityField, so insert
    ''' omits it and reads it back. GetDeleteCommand and LoadByPrimaryKey each bind exactly this
    ''' one parameter. A second key column would have to be added to both.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Written as a literal, not ColumnNames.NumVinc_reitensSI, so renaming the column means
        ' editing this string by hand, with its exact casing.
        Return New String() { _
            "NumVinc_reitensSI" _
        }
    End Function

    ''' <summary>
    ''' Must name the same column as GetPrimaryKeyFields and the output parameter in
    ''' GetInsertCommand.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        ' A literal as well. It has to equal the name in GetPrimaryKeyFields character for
        ' character.
        Return "NumVinc_reitensSI"
    End Function

    ''' <summary>
    ''' Moves the cursor by rewinding and stepping forward, counting from zero. Index 0 or below
    ''' gives the first row. Index 2 steps twice and lands on the third row. Any Index at or
    ''' past RowCount steps RowCount - 1 times and leaves the cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' This check runs before the lower bound. With RowCount 0, every Index (including 0)
        ' takes this branch, the loop runs zero times, and only Rewind happens.
        If(Index >= Me.RowCount) Then
            ' Rewind resets to the first row before counting, so the final position does not
            ' depend on where the cursor was.
            Me.Rewind()

            Dim i As Integer

            ' For RowCount 5 the bound is 3, so i runs 0 through 3: four MoveNext calls from the
            ' first row land on the fifth and last row. For RowCount 1 the bound is -1 and the
            ' loop body never runs.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next i
        
            ' Returning here keeps the clamped case from falling into the lower-bound test and the
            ' general stepping below.
            Return
        End If

        ' Negative indexes are clamped to the first row, not rejected.
        If(Index <= 0) Then
            ' Covers Index 0 and every negative value. It is reached only when RowCount is at
            ' least 1, because the test above catches an empty recordset first.
            Me.Rewind()
            Return
        End If

        ' Every call starts from the first row, so the cost grows with Index, not with the
        ' distance from the current position.
        Me.Rewind()

        Dim j As Integer

        ' Index 3 runs j from 0 to 2, three MoveNext calls, ending on the fourth row. Index is at
        ' most RowCount - 1 here, so the cursor never steps past the last row.
        For j = 0 To Index - 1
            Me.MoveNext()
        Next j
    End Sub

#Region "Querying."
    ''' <summary>
    ''' Created on the first read and handed to Query.SetJoins once. Later reads return the same
    ''' proxy, so joins added through it are the ones the query holds.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' The null test ensures SetJoins is called only once per entity, with the proxy then
            ' kept in _joins.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing 

    ''' <summary>
    ''' Wraps one JoinParameter. Its conditions live in JoinConditions keyed by column text, so
    ''' asking twice for the same column returns the existing condition instead of adding
    ''' another.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' Wraps an existing JoinParameter taken from the proxy list. The clause stores no
        ''' conditions of its own; they all live in that JoinParameter.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off receives the JoinParameter itself, not this clause, so it reads
                    ' and fills JoinConditions directly.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Passed straight to the JoinParameter. The column name is forwarded as given, with no
            ' brackets or alias added here.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Clears the result columns on the JoinParameter. Join conditions are left alone by
            ' this call.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only a class derived from JoinClause can call it. It empties the
        ''' dictionary and all 22 cached fields together, so no cached property hands back a
        ''' condition the dictionary has lost.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumVinc_reitensSI_J = Nothing
            _NumReqEst_reitensSi_J = Nothing
            _NumItemReq_reitensSi_J = Nothing
            _EmpresaReqEst_reitensSi_J = Nothing
            _ObraReqEst_reitensSi_J = Nothing
            _InsumoItemReq_reitensSi_J = Nothing
            _UnidadeItemReq_reitensSi_J = Nothing
            _SaldoItemReq_reitensSi_J = Nothing
            _QuantidadeItemReq_reitensSi_J = Nothing
            _PrecoUnitItemReq_reitensSi_J = Nothing
            _CasasDecItemReq_reitensSi_J = Nothing
            _CategoriaInsumo_reitensSi_J = Nothing
            _DescCategInsumo_reitensSi_J = Nothing
            _CodContrato_reitensSi_J = Nothing
            _Item_reitensSi_J = Nothing
            _MesReferencia_reitensSi_J = Nothing
            _NumeroItemContrato_reitensSi_J = Nothing
            _Produto_reitensSi_J = Nothing
            _DescProduto_reitensSi_J = Nothing
            _Servico_reitensSi_J = Nothing
            _DescServico_reitensSi_J = Nothing
            _Percent_reitensSi_J = Nothing
        End Sub

        ''' <summary>
        ''' Creates or reuses a condition keyed by column text. FromJoinClause decides the key form:
        ''' Nothing gives the bare column name, and any other clause qualifies the name with that
        ''' clause's alias.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String

            If FromJoinClause Is Nothing Then
                ' Bare form: "@Produto_reitensSi" gives Produto_reitensSi, the same text as
                ' ColumnNames.Produto_reitensSi, so it shares a key with
                ' TearOff.Produto_reitensSi.
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Qualified form: with JoinedAlias V2 and parameter "@Produto_reitensSi" the key
                ' is [V2].[Produto_reitensSi]. That differs from the bare key, so the two forms
                ' never land on the same entry.
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' A repeated call with a key already present returns the stored condition. The
            ' Operand passed this time is then not applied.
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                ' The existing entry is returned as it stands. Its column, parameter and operand
                ' stay as they were first stored.
                condition = _joinparameter.JoinConditions(columnName)
            Else
                ' Unlike the TearOffJoinParameter properties, the last constructor argument is
                ' Nothing here.
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Stored through AddJoinCondition on the JoinParameter, so a later call with the
                ' same key finds it through ContainsKey.
                _joinparameter.AddJoinCondition(condition)
            End If

            Return condition
        End Function

        ''' <summary>
        ''' The cache lives only in this JoinClause instance. JoinsProxy builds a new JoinClause
        ''' on every lookup, so a fresh wrapper starts empty. The dictionary check in TearOff
        ''' still returns the same stored condition.
        ''' </summary>
        Public ReadOnly Property NumVinc_reitensSI() As JoinCondition
            Get
                ' On repeat reads through this wrapper the field check skips the dictionary lookup
                ' altogether.
                If _NumVinc_reitensSI_J Is Nothing Then
                    _NumVinc_reitensSI_J = TearOff.NumVinc_reitensSI
                End If
                Return _NumVinc_reitensSI_J
            End Get
        End Property

        Public ReadOnly Property NumReqEst_reitensSi() As JoinCondition
            Get
                If _NumReqEst_reitensSi_J Is Nothing Then
                    _NumReqEst_reitensSi_J = TearOff.NumReqEst_reitensSi
                End If
                Return _NumReqEst_reitensSi_J
            End Get
        End Property

        ''' <summary>
        ''' Two wrappers from Joins("X") each cache their own field, yet both return the one
        ''' condition stored under NumItemReq_reitensSi in the shared JoinParameter.
        ''' </summary>
        Public ReadOnly Property NumItemReq_reitensSi() As JoinCondition
            Get
                If _NumItemReq_reitensSi_J Is Nothing Then
                    _NumItemReq_reitensSi_J = TearOff.NumItemReq_reitensSi
                End If
                Return _NumItemReq_reitensSi_J
            End Get
        End Property

        Public ReadOnly Property EmpresaReqEst_reitensSi() As JoinCondition
            Get
                If _EmpresaReqEst_reitensSi_J Is Nothing Then
                    _EmpresaReqEst_reitensSi_J = TearOff.EmpresaReqEst_reitensSi
                End If
                Return _EmpresaReqEst_reitensSi_J
            End Get
        End Property

        Public ReadOnly Property ObraReqEst_reitensSi() As JoinCondition
            Get
                If _ObraReqEst_reitensSi_J Is Nothing Then
                    _ObraReqEst_reitensSi_J = TearOff.ObraReqEst_reitensSi
                End If
                Return _ObraReqEst_reitensSi_J
            End Get
        End Property

        Public ReadOnly Property InsumoItemReq_reitensSi() As JoinCondition
            Get
                If _InsumoItemReq_reitensSi_J Is Nothing Then
                    _InsumoItemReq_reitensSi_J = TearOff.InsumoItemReq_reitensSi
                End If
                Return _InsumoItemReq_reitensSi_J
            End Get
        End Property

        Public ReadOnly Property UnidadeItemReq_reitensSi() As JoinCondition
            Get
                If _UnidadeItemReq_reitensSi_J Is Nothing Then
                    _UnidadeItemReq_reitensSi_J = TearOff.UnidadeItemReq_reitensSi
                End If
                Return _UnidadeItemReq_reitensSi_J
            End Get
        End Property

        ''' <summary>
        ''' For SaldoItemReq_reitensSi the cached condition uses Equal. Another operand would have
        ''' to be set on the returned JoinCondition or supplied through AddJoinCondition before the
        ''' key exists.
        ''' </summary>
        Public ReadOnly Property SaldoItemReq_reitensSi() As JoinCondition
            Get
                If _SaldoItemReq_reitensSi_J Is Nothing Then
                    _SaldoItemReq_reitensSi_J = TearOff.SaldoItemReq_reitensSi
                End If
                Return _SaldoItemReq_reitensSi_J
            End Get
        End Property

        Public ReadOnly Property QuantidadeItemReq_reitensSi() As JoinCondition
            Get
                If _QuantidadeItemReq_reitensSi_J Is Nothing Then
                    _QuantidadeItemReq_reitensSi_J = TearOff.QuantidadeItemReq_reitensSi
                End If
                Return _QuantidadeItemReq_reitensSi_J
            End Get
        End Property

        Public ReadOnly Property PrecoUnitItemReq_reitensSi() As JoinCondition
            Get
                If _PrecoUnitItemReq_reitensSi_J Is Nothing Then
                    _PrecoUnitItemReq_reitensSi_J = TearOff.PrecoUnitItemReq_reitensSi
                End If
                Return _PrecoUnitItemReq_reitensSi_J
            End Get
        End Property

        Public ReadOnly Property CasasDecItemReq_reitensSi() As JoinCondition
            Get
                If _CasasDecItemReq_reitensSi_J Is Nothing Then
                    _CasasDecItemReq_reitensSi_J = TearOff.CasasDecItemReq_reitensSi
                End If
                Return _CasasDecItemReq_reitensSi_J
            End Get
        End Property

        Public ReadOnly Property CategoriaInsumo_reitensSi() As JoinCondition
            Get
                If _CategoriaInsumo_reitensSi_J Is Nothing Then
                    _CategoriaInsumo_reitensSi_J = TearOff.CategoriaInsumo_reitensSi
                End If
                Return _CategoriaInsumo_reitensSi_J
            End Get
        End Property

        Public ReadOnly Property DescCategInsumo_reitensSi() As JoinCondition
            Get
                If _DescCategInsumo_reitensSi_J Is Nothing Then
                    _DescCategInsumo_reitensSi_J = TearOff.DescCategInsumo_reitensSi
                End If
                Return _DescCategInsumo_reitensSi_J
            End Get
        End Property

        Public ReadOnly Property CodContrato_reitensSi() As JoinCondition
            Get
                If _CodContrato_reitensSi_J Is Nothing Then
                    _CodContrato_reitensSi_J = TearOff.CodContrato_reitensSi
                End If
                Return _CodContrato_reitensSi_J
            End Get
        End Property

        Public ReadOnly Property Item_reitensSi() As JoinCondition
            Get
                If _Item_reitensSi_J Is Nothing Then
                    _Item_reitensSi_J = TearOff.Item_reitensSi
                End If
                Return _Item_reitensSi_J
            End Get
        End Property

        Public ReadOnly Property MesReferencia_reitensSi() As JoinCondition
            Get
                If _MesReferencia_reitensSi_J Is Nothing Then
                    _MesReferencia_reitensSi_J = TearOff.MesReferencia_reitensSi
                End If
                Return _MesReferencia_reitensSi_J
            End Get
        End Property

        Public ReadOnly Property NumeroItemContrato_reitensSi() As JoinCondition
            Get
                If _NumeroItemContrato_reitensSi_J Is Nothing Then
                    _NumeroItemContrato_reitensSi_J = TearOff.NumeroItemContrato_reitensSi
                End If
                Return _NumeroItemContrato_reitensSi_J
            End Get
        End Property

        Public ReadOnly Property Produto_reitensSi() As JoinCondition
            Get
                If _Produto_reitensSi_J Is Nothing Then
                    _Produto_reitensSi_J = TearOff.Produto_reitensSi
                End If
                Return _Produto_reitensSi_J
            End Get
        End Property

        Public ReadOnly Property DescProduto_reitensSi() As JoinCondition
            Get
                If _DescProduto_reitensSi_J Is Nothing Then
                    _DescProduto_reitensSi_J = TearOff.DescProduto_reitensSi
                End If
                Return _DescProduto_reitensSi_J
            End Get
        End Property

        Public ReadOnly Property Servico_reitensSi() As JoinCondition
            Get
                If _Servico_reitensSi_J Is Nothing Then
                    _Servico_reitensSi_J = TearOff.Servico_reitensSi
                End If
                Return _Servico_reitensSi_J
            End Get
        End Property

        Public ReadOnly Property DescServico_reitensSi() As JoinCondition
            Get
                If _DescServico_reitensSi_J Is Nothing Then
                    _DescServico_reitensSi_J = TearOff.DescServico_reitensSi
                End If
                Return _DescServico_reitensSi_J
            End Get
        End Property

        ''' <summary>
        ''' Last cached join property. Its field is among those ClearJoinConditions resets.
        ''' </summary>
        Public ReadOnly Property Percent_reitensSi() As JoinCondition
            Get
                If _Percent_reitensSi_J Is Nothing Then
                    _Percent_reitensSi_J = TearOff.Percent_reitensSi
                End If
                Return _Percent_reitensSi_J
            End Get
        End Property

        ''' <summary>
        ''' Keys here are the bare ColumnNames constants. AddJoinCondition with FromJoinClause
        ''' Nothing strips "@" from the same parameter name and gets the same text. A condition
        ''' made either way for one column therefore shares a single dictionary entry.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' The field is named _clause but holds the JoinParameter itself, whose JoinConditions
            ''' every property reads.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumVinc_reitensSI() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    ' The lookup comes first, so the second read of this property returns the
                    ' condition made on the first instead of creating another.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumVinc_reitensSI) Then
                        condition = _clause.JoinConditions(ColumnNames.NumVinc_reitensSI)
                    Else
                        ' Passes the literal "VinculoEstoqueSIMob", the same text as
                        ' QuerySource set in the constructor. Renaming the table means
                        ' changing every one of these and the constructor together.
                        condition = New JoinCondition(ColumnNames.NumVinc_reitensSI, Parameters.NumVinc_reitensSI, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoEstoqueSIMob")
                        ' Added only on the miss path, so each column has at most one entry under
                        ' its bare name.
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumReqEst_reitensSi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumReqEst_reitensSi) Then
                        condition = _clause.JoinConditions(ColumnNames.NumReqEst_reitensSi)
                    Else
                        ' The condition on NumReqEst_reitensSi is built with Equal, the BigInt
                        ' parameter and the table literal. A different operand must be set on the
                        ' returned object.
                        condition = New JoinCondition(ColumnNames.NumReqEst_reitensSi, Parameters.NumReqEst_reitensSi, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoEstoqueSIMob")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumItemReq_reitensSi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumItemReq_reitensSi) Then
                        condition = _clause.JoinConditions(ColumnNames.NumItemReq_reitensSi)
                    Else
                        condition = New JoinCondition(ColumnNames.NumItemReq_reitensSi, Parameters.NumItemReq_reitensSi, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoEstoqueSIMob")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property EmpresaReqEst_reitensSi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaReqEst_reitensSi) Then
                        condition = _clause.JoinConditions(ColumnNames.EmpresaReqEst_reitensSi)
                    Else
                        condition = New JoinCondition(ColumnNames.EmpresaReqEst_reitensSi, Parameters.EmpresaReqEst_reitensSi, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoEstoqueSIMob")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property ObraReqEst_reitensSi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ObraReqEst_reitensSi) Then
                        condition = _clause.JoinConditions(ColumnNames.ObraReqEst_reitensSi)
                    Else
                        condition = New JoinCondition(ColumnNames.ObraReqEst_reitensSi, Parameters.ObraReqEst_reitensSi, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoEstoqueSIMob")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property InsumoItemReq_reitensSi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.InsumoItemReq_reitensSi) Then
                        condition = _clause.JoinConditions(ColumnNames.InsumoItemReq_reitensSi)
                    Else
                        ' InsumoItemReq_reitensSi joins through its VarChar(10) parameter. Only
                        ' the first read constructs the condition; later reads return the stored
                        ' one.
                        condition = New JoinCondition(ColumnNames.InsumoItemReq_reitensSi, Parameters.InsumoItemReq_reitensSi, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoEstoqueSIMob")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property UnidadeItemReq_reitensSi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UnidadeItemReq_reitensSi) Then
                        condition = _clause.JoinConditions(ColumnNames.UnidadeItemReq_reitensSi)
                    Else
                        condition = New JoinCondition(ColumnNames.UnidadeItemReq_reitensSi, Parameters.UnidadeItemReq_reitensSi, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoEstoqueSIMob")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property SaldoItemReq_reitensSi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.SaldoItemReq_reitensSi) Then
                        condition = _clause.JoinConditions(ColumnNames.SaldoItemReq_reitensSi)
                    Else
                        condition = New JoinCondition(ColumnNames.SaldoItemReq_reitensSi, Parameters.SaldoItemReq_reitensSi, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoEstoqueSIMob")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property QuantidadeItemReq_reitensSi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.QuantidadeItemReq_reitensSi) Then
                        condition = _clause.JoinConditions(ColumnNames.QuantidadeItemReq_reitensSi)
                    Else
                        condition = New JoinCondition(ColumnNames.QuantidadeItemReq_reitensSi, Parameters.QuantidadeItemReq_reitensSi, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoEstoqueSIMob")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property PrecoUnitItemReq_reitensSi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.PrecoUnitItemReq_reitensSi) Then
                        condition = _clause.JoinConditions(ColumnNames.PrecoUnitItemReq_reitensSi)
                    Else
                        condition = New JoinCondition(ColumnNames.PrecoUnitItemReq_reitensSi, Parameters.PrecoUnitItemReq_reitensSi, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoEstoqueSIMob")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CasasDecItemReq_reitensSi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CasasDecItemReq_reitensSi) Then
                        condition = _clause.JoinConditions(ColumnNames.CasasDecItemReq_reitensSi)
                    Else
                        condition = New JoinCondition(ColumnNames.CasasDecItemReq_reitensSi, Parameters.CasasDecItemReq_reitensSi, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoEstoqueSIMob")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CategoriaInsumo_reitensSi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CategoriaInsumo_reitensSi) Then
                        condition = _clause.JoinConditions(ColumnNames.CategoriaInsumo_reitensSi)
                    Else
                        condition = New JoinCondition(ColumnNames.CategoriaInsumo_reitensSi, Parameters.CategoriaInsumo_reitensSi, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoEstoqueSIMob")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DescCategInsumo_reitensSi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DescCategInsumo_reitensSi) Then
                        condition = _clause.JoinConditions(ColumnNames.DescCategInsumo_reitensSi)
                    Else
                        condition = New JoinCondition(ColumnNames.DescCategInsumo_reitensSi, Parameters.DescCategInsumo_reitensSi, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoEstoqueSIMob")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CodContrato_reitensSi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodContrato_reitensSi) Then
                        condition = _clause.JoinConditions(ColumnNames.CodContrato_reitensSi)
                    Else
                        condition = New JoinCondition(ColumnNames.CodContrato_reitensSi, Parameters.CodContrato_reitensSi, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoEstoqueSIMob")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Item_reitensSi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Item_reitensSi) Then
                        condition = _clause.JoinConditions(ColumnNames.Item_reitensSi)
                    Else
                        condition = New JoinCondition(ColumnNames.Item_reitensSi, Parameters.Item_reitensSi, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoEstoqueSIMob")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property MesReferencia_reitensSi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.MesReferencia_reitensSi) Then
                        condition = _clause.JoinConditions(ColumnNames.MesReferencia_reitensSi)
                    Else
                        ' The DateTime column MesReferencia_reitensSi uses the same constructor
                        ' shape as the text and numeric columns. Only the column name and
                        ' parameter differ.
                        condition = New JoinCondition(ColumnNames.MesReferencia_reitensSi, Parameters.MesReferencia_reitensSi, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoEstoqueSIMob")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumeroItemContrato_reitensSi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumeroItemContrato_reitensSi) Then
                        condition = _clause.JoinConditions(ColumnNames.NumeroItemContrato_reitensSi)
                    Else
                        condition = New JoinCondition(ColumnNames.NumeroItemContrato_reitensSi, Parameters.NumeroItemContrato_reitensSi, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoEstoqueSIMob")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Produto_reitensSi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Produto_reitensSi) Then
                        condition = _clause.JoinConditions(ColumnNames.Produto_reitensSi)
                    Else
                        condition = New JoinCondition(ColumnNames.Produto_reitensSi, Parameters.Produto_reitensSi, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoEstoqueSIMob")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DescProduto_reitensSi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DescProduto_reitensSi) Then
                        condition = _clause.JoinConditions(ColumnNames.DescProduto_reitensSi)
                    Else
                        condition = New JoinCondition(ColumnNames.DescProduto_reitensSi, Parameters.DescProduto_reitensSi, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoEstoqueSIMob")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Servico_reitensSi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Servico_reitensSi) Then
                        condition = _clause.JoinConditions(ColumnNames.Servico_reitensSi)
                    Else
                        condition = New JoinCondition(ColumnNames.Servico_reitensSi, Parameters.Servico_reitensSi, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoEstoqueSIMob")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DescServico_reitensSi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DescServico_reitensSi) Then
                        condition = _clause.JoinConditions(ColumnNames.DescServico_reitensSi)
                    Else
                        condition = New JoinCondition(ColumnNames.DescServico_reitensSi, Parameters.DescServico_reitensSi, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoEstoqueSIMob")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Percent_reitensSi() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Percent_reitensSi) Then
                        condition = _clause.JoinConditions(ColumnNames.Percent_reitensSi)
                    Else
                        ' Last tear-off join property. Like every other one, it passes the table
                        ' literal that must track QuerySource.
                        condition = New JoinCondition(ColumnNames.Percent_reitensSi, Parameters.Percent_reitensSi, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoEstoqueSIMob")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter whose JoinConditions dictionary all properties above read and
            ''' fill.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Per-wrapper caches of the 22 join conditions. ClearJoinConditions is the only member
        ''' that resets them.
        ''' </summary>
        Private _NumVinc_reitensSI_J As JoinCondition = Nothing
        Private _NumReqEst_reitensSi_J As JoinCondition = Nothing
        Private _NumItemReq_reitensSi_J As JoinCondition = Nothing
        Private _EmpresaReqEst_reitensSi_J As JoinCondition = Nothing
        Private _ObraReqEst_reitensSi_J As JoinCondition = Nothing
        Private _InsumoItemReq_reitensSi_J As JoinCondition = Nothing
        Private _UnidadeItemReq_reitensSi_J As JoinCondition = Nothing
        Private _SaldoItemReq_reitensSi_J As JoinCondition = Nothing
        Private _QuantidadeItemReq_reitensSi_J As JoinCondition = Nothing
        Private _PrecoUnitItemReq_reitensSi_J As JoinCondition = Nothing
        Private _CasasDecItemReq_reitensSi_J As JoinCondition = Nothing
        Private _CategoriaInsumo_reitensSi_J As JoinCondition = Nothing
        Private _DescCategInsumo_reitensSi_J As JoinCondition = Nothing
        Private _CodContrato_reitensSi_J As JoinCondition = Nothing
        Private _Item_reitensSi_J As JoinCondition = Nothing
        Private _MesReferencia_reitensSi_J As JoinCondition = Nothing
        Private _NumeroItemContrato_reitensSi_J As JoinCondition = Nothing
        Private _Produto_reitensSi_J As JoinCondition = Nothing
        Private _DescProduto_reitensSi_J As JoinCondition = Nothing
        Private _Servico_reitensSi_J As JoinCondition = Nothing
        Private _DescServico_reitensSi_J As JoinCondition = Nothing
        Private _Percent_reitensSi_J As JoinCondition = Nothing

        ''' <summary>
        ''' Set in the constructor. AddResultColumn, ClearResultColumn, AddJoinCondition,
        ''' ClearJoinConditions and the tear-off all act on it.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Built on the first TearOff read with _joinparameter and reused afterwards.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Typed view of the join list. The Joins property creates one per entity and registers it with
    ''' Query.SetJoins.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Shadows the base indexer to return a typed JoinClause. An alias not in the list
        ''' yields Nothing, not an error, so callers must check before using the result. Each
        ''' read wraps the JoinParameter in a new JoinClause.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim clause As JoinClause
                ' Contains is checked first, so MyBase.Item is read only for an alias that is
                ' present.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper on every read. Its cached join fields start empty, while the
                    ' JoinParameter it wraps, and that parameter's conditions, are shared.
                    clause = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    clause = Nothing
                End If
                Return clause
            End Get
        End Property
    End Class
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read and caches nothing. Names are "@"
    ''' followed by the column name, which GetInsertCommand and AddJoinCondition rely on when
    ''' they strip "@".
    ''' </summary>
    <ComVisible(False)>
    Public class Parameters 
        ''' <summary>
        ''' BigInt to match the Long property. This identity key is the output parameter on
        ''' insert and the only parameter on delete.
        ''' </summary>
        Public Shared ReadOnly Property NumVinc_reitensSI() As Parameter
            Get
                ' Named "@NumVinc_reitensSI". GetInsertCommand compares each p.Name with this
                ' property's Name to skip the key, and VB's default binary string comparison makes
                ' that test case-sensitive.
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@NumVinc_reitensSI", _
                    SqlDbType.BigInt, _
                    0)
            End Get
        End Property

        ''' <summary>
        ''' BigInt, matching the Long property.
        ''' </summary>
        Public Shared ReadOnly Property NumReqEst_reitensSi() As Parameter
            Get
                ' BigInt through the SqlDbType overload, with 0 as the third argument like every
                ' non-text SqlDbType parameter here.
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@NumReqEst_reitensSi", _
                    SqlDbType.BigInt, _
                    0)
            End Get
        End Property

        ''' <summary>
        ''' BigInt, matching the Long property.
        ''' </summary>
        Public Shared ReadOnly Property NumItemReq_reitensSi() As Parameter
            Get
                ' The name must equal the column name after the "@", because the insert column
                ' list is derived from it.
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@NumItemReq_reitensSi", _
                    SqlDbType.BigInt, _
                    0)
            End Get
        End Property

        ''' <summary>
        ''' SmallInt, matching the Short property, so values are limited to -32768 to 32767.
        ''' </summary>
        Public Shared ReadOnly Property EmpresaReqEst_reitensSi() As Parameter
            Get
                ' The SmallInt parameter pairs with the Short property, so a value outside -32768
                ' to 32767 cannot come through the typed setter.
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@EmpresaReqEst_reitensSi", _
                    SqlDbType.SmallInt, _
                    0)
            End Get
        End Property

        ''' <summary>
        ''' VarChar of 5 characters. ValidaDadosNotNull requires it to be set.
        ''' </summary>
        Public Shared ReadOnly Property ObraReqEst_reitensSi() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@ObraReqEst_reitensSi", _
                    SqlDbType.VarChar, _
                    5)
            End Get
        End Property

        ''' <summary>
        ''' VarChar of 10 characters, required by ValidaDadosNotNull.
        ''' </summary>
        Public Shared ReadOnly Property InsumoItemReq_reitensSi() As Parameter
            Get
                ' VarChar with 10 as the size argument. ValidaDadosNotNull checks only for
                ' Nothing, so an empty string still reaches this parameter.
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@InsumoItemReq_reitensSi", _
                    SqlDbType.VarChar, _
                    10)
            End Get
        End Property

        ''' <summary>
        ''' VarChar of 10 characters, required by ValidaDadosNotNull.
        ''' </summary>
        Public Shared ReadOnly Property UnidadeItemReq_reitensSi() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@UnidadeItemReq_reitensSi", _
                    SqlDbType.VarChar, _
                    10)
            End Get
        End Property

        ''' <summary>
        ''' adDouble with 18 and 9 as the last two arguments. The same pair is used for the
        ''' other three Double columns: Quantidade, PrecoUnit and Percent.
        ''' </summary>
        Public Shared ReadOnly Property SaldoItemReq_reitensSi() As Parameter
            Get
                ' Uses the DataTypeEnum overload with five arguments. The other column types go
                ' through SqlDbType with three.
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@SaldoItemReq_reitensSi", _
                    DataTypeEnum.adDouble, _
                    18,   _
                    9)
            End Get
        End Property

        ''' <summary>
        ''' QuantidadeItemReq_reitensSi is adDouble with 18 and 9, matching the Double property,
        ''' like SaldoItemReq_reitensSi.
        ''' </summary>
        Public Shared ReadOnly Property QuantidadeItemReq_reitensSi() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@QuantidadeItemReq_reitensSi", _
                    DataTypeEnum.adDouble, _
                    18,   _
                    9)
            End Get
        End Property

        ''' <summary>
        ''' PrecoUnitItemReq_reitensSi is adDouble with 18 and 9, matching the Double property.
        ''' </summary>
        Public Shared ReadOnly Property PrecoUnitItemReq_reitensSi() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@PrecoUnitItemReq_reitensSi", _
                    DataTypeEnum.adDouble, _
                    18,   _
                    9)
            End Get
        End Property

        ''' <summary>
        ''' SmallInt, matching the Short property.
        ''' </summary>
        Public Shared ReadOnly Property CasasDecItemReq_reitensSi() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@CasasDecItemReq_reitensSi", _
                    SqlDbType.SmallInt, _
                    0)
            End Get
        End Property

        ''' <summary>
        ''' VarChar of 10 characters. It is optional, so AddNew copies it through the null
        ''' check.
        ''' </summary>
        Public Shared ReadOnly Property CategoriaInsumo_reitensSi() As Parameter
            Get
                ' Bound only when AddNew finds the info column non-null. Otherwise the row column
                ' is set to null through SetColumnNull.
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@CategoriaInsumo_reitensSi", _
                    SqlDbType.VarChar, _
                    10)
            End Get
        End Property

        ''' <summary>
        ''' VarChar of 100 characters, the same size as DescProduto and DescServico.
        ''' </summary>
        Public Shared ReadOnly Property DescCategInsumo_reitensSi() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@DescCategInsumo_reitensSi", _
                    SqlDbType.VarChar, _
                    100)
            End Get
        End Property

        ''' <summary>
        ''' BigInt, matching the Long property. It is optional in AddNew.
        ''' </summary>
        Public Shared ReadOnly Property CodContrato_reitensSi() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@CodContrato_reitensSi", _
                    SqlDbType.BigInt, _
                    0)
            End Get
        End Property

        ''' <summary>
        ''' Item_reitensSi is VarChar of 10, optional in AddNew and GetInfoData, which copy it only
        ''' through a null check.
        ''' </summary>
        Public Shared ReadOnly Property Item_reitensSi() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@Item_reitensSi", _
                    SqlDbType.VarChar, _
                    10)
            End Get
        End Property

        ''' <summary>
        ''' DateTime, matching the DateTime property.
        ''' </summary>
        Public Shared ReadOnly Property MesReferencia_reitensSi() As Parameter
            Get
                ' DateTime with 0 as the third argument, paired with the DateTime property and its
                ' string helpers.
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@MesReferencia_reitensSi", _
                    SqlDbType.DateTime, _
                    0)
            End Get
        End Property

        ''' <summary>
        ''' Int, matching the Integer property.
        ''' </summary>
        Public Shared ReadOnly Property NumeroItemContrato_reitensSi() As Parameter
            Get
                ' Int with 0 as the third argument, paired with the Integer property.
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@NumeroItemContrato_reitensSi", _
                    SqlDbType.Int, _
                    0)
            End Get
        End Property

        ''' <summary>
        ''' BigInt, matching the Long property.
        ''' </summary>
        Public Shared ReadOnly Property Produto_reitensSi() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@Produto_reitensSi", _
                    SqlDbType.BigInt, _
                    0)
            End Get
        End Property

        ''' <summary>
        ''' DescProduto_reitensSi is VarChar of 100 and optional, copied only through the null
        ''' check.
        ''' </summary>
        Public Shared ReadOnly Property DescProduto_reitensSi() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@DescProduto_reitensSi", _
                    SqlDbType.VarChar, _
                    100)
            End Get
        End Property

        ''' <summary>
        ''' Servico_reitensSi is VarChar of 10 and optional.
        ''' </summary>
        Public Shared ReadOnly Property Servico_reitensSi() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@Servico_reitensSi", _
                    SqlDbType.VarChar, _
                    10)
            End Get
        End Property

        ''' <summary>
        ''' DescServico_reitensSi is VarChar of 100 and optional.
        ''' </summary>
        Public Shared ReadOnly Property DescServico_reitensSi() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@DescServico_reitensSi", _
                    SqlDbType.VarChar, _
                    100)
            End Get
        End Property

        ''' <summary>
        ''' Same adDouble 18, 9 pair as the other Double columns. AddNew and GetInfoData copy it
        ''' without a null check.
        ''' </summary>
        Public Shared ReadOnly Property Percent_reitensSi() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                    "@Percent_reitensSi", _
                    DataTypeEnum.adDouble, _
                    18,   _
                    9)
            End Get
        End Property

    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' ComClass exposes these names to COM clients, which cannot reach the Const members of the
    ''' ComVisible(False) ColumnNames class. Both lists must be kept in step with the table's
    ''' columns.
    ''' </summary>
    <ComClass()>
    Public Class VinculoEstoqueSIMobColumnNames

        ''' <summary>
        ''' Returns the literal directly instead of reading ColumnNames.NumVinc_reitensSI, so a
        ''' renamed column must be changed in both classes.
        ''' </summary>
        Public ReadOnly Property NumVinc_reitensSI As String
            Get
                Return "NumVinc_reitensSI"
            End Get
        End Property

        Public ReadOnly Property NumReqEst_reitensSi As String
            Get
                Return "NumReqEst_reitensSi"
            End Get
        End Property

        Public ReadOnly Property NumItemReq_reitensSi As String
            Get
                Return "NumItemReq_reitensSi"
            End Get
        End Property

        Public ReadOnly Property EmpresaReqEst_reitensSi As String
            Get
                Return "EmpresaReqEst_reitensSi"
            End Get
        End Property

        Public ReadOnly Property ObraReqEst_reitensSi As String
            Get
                Return "ObraReqEst_reitensSi"
            End Get
        End Property

        Public ReadOnly Property InsumoItemReq_reitensSi As String
            Get
                Return "InsumoItemReq_reitensSi"
            End Get
        End Property

        Public ReadOnly Property UnidadeItemReq_reitensSi As String
            Get
                Return "UnidadeItemReq_reitensSi"
            End Get
        End Property

        ''' <summary>
        ''' Each getter here returns the same text as the matching Const in ColumnNames. For
        ''' example, this one returns "SaldoItemReq_reitensSi".
        ''' </summary>
        Public ReadOnly Property SaldoItemReq_reitensSi As String
            Get
                Return "SaldoItemReq_reitensSi"
            End Get
        End Property

        Public ReadOnly Property QuantidadeItemReq_reitensSi As String
            Get
                Return "QuantidadeItemReq_reitensSi"
            End Get
        End Property

        Public ReadOnly Property PrecoUnitItemReq_reitensSi As String
            Get
                Return "PrecoUnitItemReq_reitensSi"
            End Get
        End Property

        Public ReadOnly Property CasasDecItemReq_reitensSi As String
            Get
                Return "CasasDecItemReq_reitensSi"
            End Get
        End Property

        Public ReadOnly Property CategoriaInsumo_reitensSi As String
            Get
                Return "CategoriaInsumo_reitensSi"
            End Get
        End Property

        Public ReadOnly Property DescCategInsumo_reitensSi As String
            Get
                Return "DescCategInsumo_reitensSi"
            End Get
        End Property

        Public ReadOnly Property CodContrato_reitensSi As String
            Get
                Return "CodContrato_reitensSi"
            End Get
        End Property

        Public ReadOnly Property Item_reitensSi As String
            Get
                Return "Item_reitensSi"
            End Get
        End Property

        Public ReadOnly Property MesReferencia_reitensSi As String
            Get
                Return "MesReferencia_reitensSi"
            End Get
        End Property

        Public ReadOnly Property NumeroItemContrato_reitensSi As String
            Get
                Return "NumeroItemContrato_reitensSi"
            End Get
        End Property

        Public ReadOnly Property Produto_reitensSi As String
            Get
                Return "Produto_reitensSi"
            End Get
        End Property

        Public ReadOnly Property DescProduto_reitensSi As String
            Get
                Return "DescProduto_reitensSi"
            End Get
        End Property

        Public ReadOnly Property Servico_reitensSi As String
            Get
                Return "Servico_reitensSi"
            End Get
        End Property

        Public ReadOnly Property DescServico_reitensSi As String
            Get
                Return "DescServico_reitensSi"
            End Get
        End Property

        Public ReadOnly Property Percent_reitensSi As String
            Get
                Return "Percent_reitensSi"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The constant text must equal the database column names. The same strings key the join
    ''' conditions, and matching literals are passed to IsColumnNull and SetColumnNull
    ''' throughout the class.
    ''' </summary>
    <ComVisible(False)>
    Public class ColumnNames
        
        ''' <summary>
        ''' The key is the only name ending in capital SI. That exact casing also appears in the
        ''' literals of GetPrimaryKeyFields, GetIdentityField and the key properties.
        ''' </summary>
        Public Const NumVinc_reitensSI As String = "NumVinc_reitensSI"
        Public Const NumReqEst_reitensSi As String = "NumReqEst_reitensSi"
        Public Const NumItemReq_reitensSi As String = "NumItemReq_reitensSi"
        Public Const EmpresaReqEst_reitensSi As String = "EmpresaReqEst_reitensSi"
        ''' <summary>
        ''' ObraReqEst_reitensSi is the first of the three names that ValidaDadosNotNull puts into
        ''' its message when missing.
        ''' </summary>
        Public Const ObraReqEst_reitensSi As String = "ObraReqEst_reitensSi"
        Public Const InsumoItemReq_reitensSi As String = "InsumoItemReq_reitensSi"
        Public Const UnidadeItemReq_reitensSi As String = "UnidadeItemReq_reitensSi"
        Public Const SaldoItemReq_reitensSi As String = "SaldoItemReq_reitensSi"
        Public Const QuantidadeItemReq_reitensSi As String = "QuantidadeItemReq_reitensSi"
        Public Const PrecoUnitItemReq_reitensSi As String = "PrecoUnitItemReq_reitensSi"
        Public Const CasasDecItemReq_reitensSi As String = "CasasDecItemReq_reitensSi"
        ''' <summary>
        ''' CategoriaInsumo_reitensSi starts the run of ten columns, through DescServico_reitensSi,
        ''' that AddNew and GetInfoData copy only after a null check.
        ''' </summary>
        Public Const CategoriaInsumo_reitensSi As String = "CategoriaInsumo_reitensSi"
        Public Const DescCategInsumo_reitensSi As String = "DescCategInsumo_reitensSi"
        Public Const CodContrato_reitensSi As String = "CodContrato_reitensSi"
        Public Const Item_reitensSi As String = "Item_reitensSi"
        Public Const MesReferencia_reitensSi As String = "MesReferencia_reitensSi"
        Public Const NumeroItemContrato_reitensSi As String = "NumeroItemContrato_reitensSi"
        Public Const Produto_reitensSi As String = "Produto_reitensSi"
        Public Const DescProduto_reitensSi As String = "DescProduto_reitensSi"
        Public Const Servico_reitensSi As String = "Servico_reitensSi"
        Public Const DescServico_reitensSi As String = "DescServico_reitensSi"
        Public Const Percent_reitensSi As String = "Percent_reitensSi"

    End Class
#End Region	

#Region "Properties"
        ''' <summary>
        ''' Typed accessors read and write the current row through GetField with the column
        ''' name. They give no null indication; use IsColumnNull or the s_ variant, which
        ''' reports null as String.Empty.
        ''' </summary>
        Public Overridable Property NumVinc_reitensSI As Long
            Get
                ' This is the identity key. On insert its value is sent as output and read
                ' back, not written as a column.
                Return MyBase.GetLong(MyBase.GetField(fields.NumVinc_reitensSI, "NumVinc_reitensSI"))
            End Get
            Set (ByVal Value As Long)
                ' Writing the key changes the current row's value through SetLong. AddNew(info)
                ' never calls this setter.
                MyBase.SetLong(MyBase.GetField(fields.NumVinc_reitensSI, "NumVinc_reitensSI"), Value)
            End Set
        End Property

        Public Overridable Property NumReqEst_reitensSi As Long
            Get
                ' GetField is given the MyFields slot and the column name, and GetLong turns its
                ' result into a Long for the BigInt column.
                Return MyBase.GetLong(MyBase.GetField(fields.NumReqEst_reitensSi, "NumReqEst_reitensSi"))
            End Get
            Set (ByVal Value As Long)
                ' The setter writes into the current row. Which row that is depends on the cursor
                ' as Item, Rewind or FindByPrimaryKey last left it.
                MyBase.SetLong(MyBase.GetField(fields.NumReqEst_reitensSi, "NumReqEst_reitensSi"), Value)
            End Set
        End Property

        Public Overridable Property NumItemReq_reitensSi As Long
            Get
                Return MyBase.GetLong(MyBase.GetField(fields.NumItemReq_reitensSi, "NumItemReq_reitensSi"))
            End Get
            Set (ByVal Value As Long)
                MyBase.SetLong(MyBase.GetField(fields.NumItemReq_reitensSi, "NumItemReq_reitensSi"), Value)
            End Set
        End Property

        ''' <summary>
        ''' Short, paired with the SmallInt parameter, so values are limited to -32768 to 32767.
        ''' </summary>
        Public Overridable Property EmpresaReqEst_reitensSi As Short
            Get
                ' GetShort and SetShort match the SmallInt parameter for this column.
                Return MyBase.GetShort(MyBase.GetField(fields.EmpresaReqEst_reitensSi, "EmpresaReqEst_reitensSi"))
            End Get
            Set (ByVal Value As Short)
                MyBase.SetShort(MyBase.GetField(fields.EmpresaReqEst_reitensSi, "EmpresaReqEst_reitensSi"), Value)
            End Set
        End Property

        Public Overridable Property ObraReqEst_reitensSi As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.ObraReqEst_reitensSi, "ObraReqEst_reitensSi"))
            End Get
            Set (ByVal Value As String)
                ' AddNew(info) writes this column unconditionally, after ValidaDadosNotNull has
                ' required a non-Nothing value on the info object.
                MyBase.SetString(MyBase.GetField(fields.ObraReqEst_reitensSi, "ObraReqEst_reitensSi"), Value)
            End Set
        End Property

        Public Overridable Property InsumoItemReq_reitensSi As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.InsumoItemReq_reitensSi, "InsumoItemReq_reitensSi"))
            End Get
            Set (ByVal Value As String)
                ' Also written unconditionally by AddNew(info), after the same Nothing check.
                MyBase.SetString(MyBase.GetField(fields.InsumoItemReq_reitensSi, "InsumoItemReq_reitensSi"), Value)
            End Set
        End Property

        Public Overridable Property UnidadeItemReq_reitensSi As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.UnidadeItemReq_reitensSi, "UnidadeItemReq_reitensSi"))
            End Get
            Set (ByVal Value As String)
                ' The third required string. AddNew(info) copies it without a null check.
                MyBase.SetString(MyBase.GetField(fields.UnidadeItemReq_reitensSi, "UnidadeItemReq_reitensSi"), Value)
            End Set
        End Property

        Public Overridable Property SaldoItemReq_reitensSi As Double
            Get
                ' GetDouble for an adDouble column. AddNew copies it from the info object without
                ' a null check.
                Return MyBase.GetDouble(MyBase.GetField(fields.SaldoItemReq_reitensSi, "SaldoItemReq_reitensSi"))
            End Get
            Set (ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.SaldoItemReq_reitensSi, "SaldoItemReq_reitensSi"), Value)
            End Set
        End Property

        Public Overridable Property QuantidadeItemReq_reitensSi As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.QuantidadeItemReq_reitensSi, "QuantidadeItemReq_reitensSi"))
            End Get
            Set (ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.QuantidadeItemReq_reitensSi, "QuantidadeItemReq_reitensSi"), Value)
            End Set
        End Property

        Public Overridable Property PrecoUnitItemReq_reitensSi As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.PrecoUnitItemReq_reitensSi, "PrecoUnitItemReq_reitensSi"))
            End Get
            Set (ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.PrecoUnitItemReq_reitensSi, "PrecoUnitItemReq_reitensSi"), Value)
            End Set
        End Property

        ''' <summary>
        ''' Also Short over SmallInt, with the same range.
        ''' </summary>
        Public Overridable Property CasasDecItemReq_reitensSi As Short
            Get
                Return MyBase.GetShort(MyBase.GetField(fields.CasasDecItemReq_reitensSi, "CasasDecItemReq_reitensSi"))
            End Get
            Set (ByVal Value As Short)
                MyBase.SetShort(MyBase.GetField(fields.CasasDecItemReq_reitensSi, "CasasDecItemReq_reitensSi"), Value)
            End Set
        End Property

        Public Overridable Property CategoriaInsumo_reitensSi As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.CategoriaInsumo_reitensSi, "CategoriaInsumo_reitensSi"))
            End Get
            Set (ByVal Value As String)
                ' AddNew uses this setter only when the info object does not report the column as
                ' null, and calls SetColumnNull otherwise.
                MyBase.SetString(MyBase.GetField(fields.CategoriaInsumo_reitensSi, "CategoriaInsumo_reitensSi"), Value)
            End Set
        End Property

        Public Overridable Property DescCategInsumo_reitensSi As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.DescCategInsumo_reitensSi, "DescCategInsumo_reitensSi"))
            End Get
            Set (ByVal Value As String)
                MyBase.SetString(MyBase.GetField(fields.DescCategInsumo_reitensSi, "DescCategInsumo_reitensSi"), Value)
            End Set
        End Property

        Public Overridable Property CodContrato_reitensSi As Long
            Get
                ' GetInfoData reads this getter only after IsColumnNull has returned False for
                ' CodContrato_reitensSi.
                Return MyBase.GetLong(MyBase.GetField(fields.CodContrato_reitensSi, "CodContrato_reitensSi"))
            End Get
            Set (ByVal Value As Long)
                MyBase.SetLong(MyBase.GetField(fields.CodContrato_reitensSi, "CodContrato_reitensSi"), Value)
            End Set
        End Property

        Public Overridable Property Item_reitensSi As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.Item_reitensSi, "Item_reitensSi"))
            End Get
            Set (ByVal Value As String)
                MyBase.SetString(MyBase.GetField(fields.Item_reitensSi, "Item_reitensSi"), Value)
            End Set
        End Property

        ''' <summary>
        ''' DateTime, paired with the DateTime parameter.
        ''' </summary>
        Public Overridable Property MesReferencia_reitensSi As DateTime
            Get
                Return MyBase.GetDateTime(MyBase.GetField(fields.MesReferencia_reitensSi, "MesReferencia_reitensSi"))
            End Get
            Set (ByVal Value As DateTime)
                ' Like the other optional columns, AddNew reaches this setter only for a non-null
                ' info value.
                MyBase.SetDateTime(MyBase.GetField(fields.MesReferencia_reitensSi, "MesReferencia_reitensSi"), Value)
            End Set
        End Property

        ''' <summary>
        ''' Integer over the Int parameter, the only 32-bit integer column.
        ''' </summary>
        Public Overridable Property NumeroItemContrato_reitensSi As Integer
            Get
                ' GetInteger is used only for this column, matching the Int parameter.
                Return MyBase.GetInteger(MyBase.GetField(fields.NumeroItemContrato_reitensSi, "NumeroItemContrato_reitensSi"))
            End Get
            Set (ByVal Value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.NumeroItemContrato_reitensSi, "NumeroItemContrato_reitensSi"), Value)
            End Set
        End Property

        Public Overridable Property Produto_reitensSi As Long
            Get
                Return MyBase.GetLong(MyBase.GetField(fields.Produto_reitensSi, "Produto_reitensSi"))
            End Get
            Set (ByVal Value As Long)
                MyBase.SetLong(MyBase.GetField(fields.Produto_reitensSi, "Produto_reitensSi"), Value)
            End Set
        End Property

        Public Overridable Property DescProduto_reitensSi As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.DescProduto_reitensSi, "DescProduto_reitensSi"))
            End Get
            Set (ByVal Value As String)
                MyBase.SetString(MyBase.GetField(fields.DescProduto_reitensSi, "DescProduto_reitensSi"), Value)
            End Set
        End Property

        Public Overridable Property Servico_reitensSi As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.Servico_reitensSi, "Servico_reitensSi"))
            End Get
            Set (ByVal Value As String)
                MyBase.SetString(MyBase.GetField(fields.Servico_reitensSi, "Servico_reitensSi"), Value)
            End Set
        End Property

        Public Overridable Property DescServico_reitensSi As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.DescServico_reitensSi, "DescServico_reitensSi"))
            End Get
            Set (ByVal Value As String)
                MyBase.SetString(MyBase.GetField(fields.DescServico_reitensSi, "DescServico_reitensSi"), Value)
            End Set
        End Property

        Public Overridable Property Percent_reitensSi As Double
            Get
                ' Percent_reitensSi has no null check in AddNew or GetInfoData. Both go straight
                ' through this getter and setter.
                Return MyBase.GetDouble(MyBase.GetField(fields.Percent_reitensSi, "Percent_reitensSi"))
            End Get
            Set (ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.Percent_reitensSi, "Percent_reitensSi"), Value)
            End Set
        End Property

        ''' <summary>
        ''' String views of the columns. A null column reads as String.Empty, and assigning
        ''' String.Empty stores null. An empty string therefore cannot be saved through any s_
        ''' setter; it always becomes null.
        ''' </summary>
        Public Overridable Property s_NumVinc_reitensSI As String
            Get
                ' IsColumnNull is tested before GetField, so a null key never reaches
                ' GetLongAsString.
                If Me.IsColumnNull("NumVinc_reitensSI") Then
                    Return String.Empty
                End If
                Return MyBase.GetLongAsString(MyBase.GetField(fields.NumVinc_reitensSI, "NumVinc_reitensSI"))
            End Get
            Set (ByVal Value As String)
                ' VB's = operator treats Nothing as equal to "", so assigning Nothing also
                ' takes the null branch.
                If String.Empty = value Then
                    Me.SetColumnNull("NumVinc_reitensSI")
                Else
                    ' Non-empty text is converted by SetLongAsString and stored through the
                    ' typed property, so an override of NumVinc_reitensSI also runs.
                    Me.NumVinc_reitensSI = MyBase.SetLongAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_NumReqEst_reitensSi As String
            Get
                If Me.IsColumnNull("NumReqEst_reitensSi") Then
                    Return String.Empty
                End If
                Return MyBase.GetLongAsString(MyBase.GetField(fields.NumReqEst_reitensSi, "NumReqEst_reitensSi"))
            End Get
            Set (ByVal Value As String)
                ' Both "" and Nothing clear the column, so assigning "" to s_NumReqEst_reitensSi
                ' after a load stores null even where the column held a value.
                If String.Empty = value Then
                    Me.SetColumnNull("NumReqEst_reitensSi")
                Else
                    ' SetLongAsString converts the text before the Long setter receives it. How
                    ' unparseable text is handled is decided there.
                    Me.NumReqEst_reitensSi = MyBase.SetLongAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_NumItemReq_reitensSi As String
            Get
                If Me.IsColumnNull("NumItemReq_reitensSi") Then
                    Return String.Empty
                End If
                Return MyBase.GetLongAsString(MyBase.GetField(fields.NumItemReq_reitensSi, "NumItemReq_reitensSi"))
            End Get
            Set (ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("NumItemReq_reitensSi")
                Else
                    Me.NumItemReq_reitensSi = MyBase.SetLongAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_EmpresaReqEst_reitensSi As String
            Get
                If Me.IsColumnNull("EmpresaReqEst_reitensSi") Then
                    Return String.Empty
                End If
                ' GetShortAsString pairs with SetShortAsString below, both for the Short column.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaReqEst_reitensSi, "EmpresaReqEst_reitensSi"))
            End Get
            Set (ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("EmpresaReqEst_reitensSi")
                Else
                    Me.EmpresaReqEst_reitensSi = MyBase.SetShortAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' ObraReqEst_reitensSi is one of the columns ValidaDadosNotNull requires. Assigning ""
        ''' here stores null in the row, not an empty string.
        ''' </summary>
        Public Overridable Property s_ObraReqEst_reitensSi As String
            Get
                If Me.IsColumnNull("ObraReqEst_reitensSi") Then
                    Return String.Empty
                End If
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraReqEst_reitensSi, "ObraReqEst_reitensSi"))
            End Get
            Set (ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("ObraReqEst_reitensSi")
                Else
                    ' A null set on the row here is not caught by ValidaDadosNotNull, which checks
                    ' the info object, not the row.
                    Me.ObraReqEst_reitensSi = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_InsumoItemReq_reitensSi As String
            Get
                If Me.IsColumnNull("InsumoItemReq_reitensSi") Then
                    Return String.Empty
                End If
                Return MyBase.GetStringAsString(MyBase.GetField(fields.InsumoItemReq_reitensSi, "InsumoItemReq_reitensSi"))
            End Get
            Set (ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("InsumoItemReq_reitensSi")
                Else
                    ' As with ObraReqEst_reitensSi, clearing this required column through the row
                    ' does not pass through the info-object check.
                    Me.InsumoItemReq_reitensSi = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_UnidadeItemReq_reitensSi As String
            Get
                If Me.IsColumnNull("UnidadeItemReq_reitensSi") Then
                    Return String.Empty
                End If
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UnidadeItemReq_reitensSi, "UnidadeItemReq_reitensSi"))
            End Get
            Set (ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("UnidadeItemReq_reitensSi")
                Else
                    Me.UnidadeItemReq_reitensSi = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Text is parsed by SetDoubleAsString and formatted by GetDoubleAsString, so any
        ''' culture handling is decided there, not here.
        ''' </summary>
        Public Overridable Property s_SaldoItemReq_reitensSi As String
            Get
                If Me.IsColumnNull("SaldoItemReq_reitensSi") Then
                    Return String.Empty
                End If
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.SaldoItemReq_reitensSi, "SaldoItemReq_reitensSi"))
            End Get
            Set (ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("SaldoItemReq_reitensSi")
                Else
                    ' Any text other than "" goes to SetDoubleAsString. A string of spaces is not
                    ' equal to "" under VB's = operator, so it is parsed, not stored as null.
                    Me.SaldoItemReq_reitensSi = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_QuantidadeItemReq_reitensSi As String
            Get
                If Me.IsColumnNull("QuantidadeItemReq_reitensSi") Then
                    Return String.Empty
                End If
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QuantidadeItemReq_reitensSi, "QuantidadeItemReq_reitensSi"))
            End Get
            Set (ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("QuantidadeItemReq_reitensSi")
                Else
                    Me.QuantidadeItemReq_reitensSi = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_PrecoUnitItemReq_reitensSi As String
            Get
                If Me.IsColumnNull("PrecoUnitItemReq_reitensSi") Then
                    Return String.Empty
                End If
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PrecoUnitItemReq_reitensSi, "PrecoUnitItemReq_reitensSi"))
            End Get
            Set (ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("PrecoUnitItemReq_reitensSi")
                Else
                    Me.PrecoUnitItemReq_reitensSi = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_CasasDecItemReq_reitensSi As String
            Get
                If Me.IsColumnNull("CasasDecItemReq_reitensSi") Then
                    Return String.Empty
                End If
                Return MyBase.GetShortAsString(MyBase.GetField(fields.CasasDecItemReq_reitensSi, "CasasDecItemReq_reitensSi"))
            End Get
            Set (ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("CasasDecItemReq_reitensSi")
                Else
                    ' Non-empty text becomes a Short through SetShortAsString, within the SmallInt
                    ' range of the parameter.
                    Me.CasasDecItemReq_reitensSi = MyBase.SetShortAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_CategoriaInsumo_reitensSi As String
            Get
                If Me.IsColumnNull("CategoriaInsumo_reitensSi") Then
                    Return String.Empty
                End If
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CategoriaInsumo_reitensSi, "CategoriaInsumo_reitensSi"))
            End Get
            Set (ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("CategoriaInsumo_reitensSi")
                Else
                    ' An optional column, so storing null here agrees with how AddNew and
                    ' GetInfoData treat it.
                    Me.CategoriaInsumo_reitensSi = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_DescCategInsumo_reitensSi As String
            Get
                If Me.IsColumnNull("DescCategInsumo_reitensSi") Then
                    Return String.Empty
                End If
                Return MyBase.GetStringAsString(MyBase.GetField(fields.DescCategInsumo_reitensSi, "DescCategInsumo_reitensSi"))
            End Get
            Set (ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("DescCategInsumo_reitensSi")
                Else
                    Me.DescCategInsumo_reitensSi = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_CodContrato_reitensSi As String
            Get
                If Me.IsColumnNull("CodContrato_reitensSi") Then
                    Return String.Empty
                End If
                Return MyBase.GetLongAsString(MyBase.GetField(fields.CodContrato_reitensSi, "CodContrato_reitensSi"))
            End Get
            Set (ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("CodContrato_reitensSi")
                Else
                    Me.CodContrato_reitensSi = MyBase.SetLongAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Item_reitensSi As String
            Get
                If Me.IsColumnNull("Item_reitensSi") Then
                    Return String.Empty
                End If
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_reitensSi, "Item_reitensSi"))
            End Get
            Set (ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("Item_reitensSi")
                Else
                    Me.Item_reitensSi = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Date text goes through SetDateTimeAsString and GetDateTimeAsString. The accepted and
        ''' produced formats are set there.
        ''' </summary>
        Public Overridable Property s_MesReferencia_reitensSi As String
            Get
                If Me.IsColumnNull("MesReferencia_reitensSi") Then
                    Return String.Empty
                End If
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.MesReferencia_reitensSi, "MesReferencia_reitensSi"))
            End Get
            Set (ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("MesReferencia_reitensSi")
                Else
                    ' Non-empty date text is converted before the DateTime setter runs. A null
                    ' stored here is skipped by GetInfoData.
                    Me.MesReferencia_reitensSi = MyBase.SetDateTimeAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_NumeroItemContrato_reitensSi As String
            Get
                If Me.IsColumnNull("NumeroItemContrato_reitensSi") Then
                    Return String.Empty
                End If
                ' GetIntegerAsString for the Int column, the one Integer-typed s_ property.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumeroItemContrato_reitensSi, "NumeroItemContrato_reitensSi"))
            End Get
            Set (ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("NumeroItemContrato_reitensSi")
                Else
                    Me.NumeroItemContrato_reitensSi = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Produto_reitensSi As String
            Get
                If Me.IsColumnNull("Produto_reitensSi") Then
                    Return String.Empty
                End If
                Return MyBase.GetLongAsString(MyBase.GetField(fields.Produto_reitensSi, "Produto_reitensSi"))
            End Get
            Set (ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("Produto_reitensSi")
                Else
                    Me.Produto_reitensSi = MyBase.SetLongAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_DescProduto_reitensSi As String
            Get
                If Me.IsColumnNull("DescProduto_reitensSi") Then
                    Return String.Empty
                End If
                Return MyBase.GetStringAsString(MyBase.GetField(fields.DescProduto_reitensSi, "DescProduto_reitensSi"))
            End Get
            Set (ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("DescProduto_reitensSi")
                Else
                    Me.DescProduto_reitensSi = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Servico_reitensSi As String
            Get
                If Me.IsColumnNull("Servico_reitensSi") Then
                    Return String.Empty
                End If
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Servico_reitensSi, "Servico_reitensSi"))
            End Get
            Set (ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("Servico_reitensSi")
                Else
                    Me.Servico_reitensSi = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_DescServico_reitensSi As String
            Get
                If Me.IsColumnNull("DescServico_reitensSi") Then
                    Return String.Empty
                End If
                Return MyBase.GetStringAsString(MyBase.GetField(fields.DescServico_reitensSi, "DescServico_reitensSi"))
            End Get
            Set (ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("DescServico_reitensSi")
                Else
                    Me.DescServico_reitensSi = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Percent_reitensSi As String
            Get
                If Me.IsColumnNull("Percent_reitensSi") Then
                    Return String.Empty
                End If
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Percent_reitensSi, "Percent_reitensSi"))
            End Get
            Set (ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("Percent_reitensSi")
                Else
                    ' s_Percent_reitensSi can store null, while AddNew and GetInfoData copy the
                    ' typed value without asking whether it is null.
                    Me.Percent_reitensSi = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

#End Region	

#Region "Fields Struct"
    ''' <summary>
    ''' One Field slot per column, passed with the column name to GetField by each typed
    ''' property. A new column needs a slot here as well as a property.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Auto-properties, one per column in the table order used by CreateParameters. None is
        ''' given a value here.
        ''' </summary>
        Public Property NumVinc_reitensSI As Field
        Public Property NumReqEst_reitensSi As Field
        Public Property NumItemReq_reitensSi As Field
        Public Property EmpresaReqEst_reitensSi As Field
        Public Property ObraReqEst_reitensSi As Field
        Public Property InsumoItemReq_reitensSi As Field
        Public Property UnidadeItemReq_reitensSi As Field
        Public Property SaldoItemReq_reitensSi As Field
        Public Property QuantidadeItemReq_reitensSi As Field
        Public Property PrecoUnitItemReq_reitensSi As Field
        Public Property CasasDecItemReq_reitensSi As Field
        Public Property CategoriaInsumo_reitensSi As Field
        Public Property DescCategInsumo_reitensSi As Field
        Public Property CodContrato_reitensSi As Field
        Public Property Item_reitensSi As Field
        Public Property MesReferencia_reitensSi As Field
        Public Property NumeroItemContrato_reitensSi As Field
        Public Property Produto_reitensSi As Field
        Public Property DescProduto_reitensSi As Field
        Public Property Servico_reitensSi As Field
        Public Property DescServico_reitensSi As Field
        Public Property Percent_reitensSi As Field
    End Class
#End Region	

#Region "Aded By ItemReq"
    ''' <summary>
    ''' Builds an info object carrying only the key and routes it through Delete(info). Deleting
    ''' by number and deleting by object then take the same database and recordset steps.
    ''' </summary>
    Public Sub Delete(ByVal NumVinc_reitensSI As Long)
        ' The Catch holds only a bare Throw, which rethrows the caught exception with its original
        ' stack trace and adds no handling.
        Try
            ValidaDELETE(NumVinc_reitensSI)

            ' A new info object used as a key. Only NumVinc_reitensSI is set on it before it is
            ' passed on.
            Dim key As New VinculoEstoqueSIMobInfo()
            key.NumVinc_reitensSI = NumVinc_reitensSI


            ' Only NumVinc_reitensSI is set on the key object. GetDeleteCommand binds that
            ' parameter alone.
            Delete(key)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "All Tables"


#Region "Tipo"
    ''' <summary>
    ''' Obtém os dados do registro corrente
    ''' </summary>
    Public Function GetInfoData() As VinculoEstoqueSIMobInfo

        ' Created before the position test, so the caller always receives an object and never
        ' Nothing, even without a current row.
        Dim objVinculoEstoqueSI As New VinculoEstoqueSIMobInfo

        ' The copy runs only when the view is at neither BOF nor EOF, that is, when there is
        ' a current row. Otherwise a new VinculoEstoqueSIMobInfo is returned with no values
        ' copied.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
            ' The first eleven columns and Percent_reitensSi are copied without a null check.
            objVinculoEstoqueSI.NumVinc_reitensSI = Me.NumVinc_reitensSI
            ' Copied through the typed getter, so a null in the row turns into whatever GetLong
            ' yields for it.
            objVinculoEstoqueSI.NumReqEst_reitensSi = Me.NumReqEst_reitensSi
            objVinculoEstoqueSI.NumItemReq_reitensSi = Me.NumItemReq_reitensSi
            objVinculoEstoqueSI.EmpresaReqEst_reitensSi = Me.EmpresaReqEst_reitensSi
            ' Copied unconditionally. It is one of the strings ValidaDadosNotNull requires when
            ' this info object is later saved.
            objVinculoEstoqueSI.ObraReqEst_reitensSi = Me.ObraReqEst_reitensSi
            objVinculoEstoqueSI.InsumoItemReq_reitensSi = Me.InsumoItemReq_reitensSi
            objVinculoEstoqueSI.UnidadeItemReq_reitensSi = Me.UnidadeItemReq_reitensSi
            objVinculoEstoqueSI.SaldoItemReq_reitensSi = Me.SaldoItemReq_reitensSi
            objVinculoEstoqueSI.QuantidadeItemReq_reitensSi = Me.QuantidadeItemReq_reitensSi
            objVinculoEstoqueSI.PrecoUnitItemReq_reitensSi = Me.PrecoUnitItemReq_reitensSi
            objVinculoEstoqueSI.CasasDecItemReq_reitensSi = Me.CasasDecItemReq_reitensSi
            ' When the row holds null for this column, nothing is assigned to the info object
            ' for it.
            If Not Me.IsColumnNull("CategoriaInsumo_reitensSi") Then
                ' Assigned only for a non-null column. A null in the row leaves the info property
                ' as the new object already holds it.
                objVinculoEstoqueSI.CategoriaInsumo_reitensSi = Me.CategoriaInsumo_reitensSi
            End If
            If Not Me.IsColumnNull("DescCategInsumo_reitensSi") Then
                objVinculoEstoqueSI.DescCategInsumo_reitensSi = Me.DescCategInsumo_reitensSi
            End If
            If Not Me.IsColumnNull("CodContrato_reitensSi") Then
                objVinculoEstoqueSI.CodContrato_reitensSi = Me.CodContrato_reitensSi
            End If
            If Not Me.IsColumnNull("Item_reitensSi") Then
                objVinculoEstoqueSI.Item_reitensSi = Me.Item_reitensSi
            End If
            If Not Me.IsColumnNull("MesReferencia_reitensSi") Then
                ' The same rule for the date. A null MesReferencia_reitensSi is left unassigned
                ' rather than converted.
                objVinculoEstoqueSI.MesReferencia_reitensSi = Me.MesReferencia_reitensSi
            End If
            If Not Me.IsColumnNull("NumeroItemContrato_reitensSi") Then
                objVinculoEstoqueSI.NumeroItemContrato_reitensSi = Me.NumeroItemContrato_reitensSi
            End If
            If Not Me.IsColumnNull("Produto_reitensSi") Then
                ' Produto_reitensSi is copied only when present, which keeps a null row value from
                ' becoming a number in the info object.
                objVinculoEstoqueSI.Produto_reitensSi = Me.Produto_reitensSi
            End If
            If Not Me.IsColumnNull("DescProduto_reitensSi") Then
                objVinculoEstoqueSI.DescProduto_reitensSi = Me.DescProduto_reitensSi
            End If
            If Not Me.IsColumnNull("Servico_reitensSi") Then
                objVinculoEstoqueSI.Servico_reitensSi = Me.Servico_reitensSi
            End If
            If Not Me.IsColumnNull("DescServico_reitensSi") Then
                objVinculoEstoqueSI.DescServico_reitensSi = Me.DescServico_reitensSi
            End If
            ' Copied without a null check, like the columns before CategoriaInsumo_reitensSi.
            objVinculoEstoqueSI.Percent_reitensSi = Me.Percent_reitensSi


        End If


        ' Returned in both cases. Nothing set by this method marks whether a row was copied, so
        ' callers check the view position themselves.
        Return objVinculoEstoqueSI
    End Function

#End Region
#End Region

#Region "Valida"
    ''' <summary>
    ''' Shared by AddNew, Insert and Alter. The delete paths do not call it.
    ''' </summary>
    Private Sub ValidaDados(ByVal objVinculoEstoqueSIMobInfo As VinculoEstoqueSIMobInfo)
    
        Try
            ' The only check ValidaDados makes. An exception from it reaches the caller unchanged.
            ValidaDadosNotNull(objVinculoEstoqueSIMobInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumVinc_reitensSI As Long)
    End Sub


    ''' <summary>
    ''' Only the three VarChar columns ObraReqEst, InsumoItemReq and UnidadeItemReq are checked,
    ''' and only against Nothing. An empty string passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVinculoEstoqueSIMobInfo As VinculoEstoqueSIMobInfo)
    
        ' Missing names are collected before throwing, so one exception lists them all. Each
        ' name ends with a comma, for example
        ' "ObraReqEst_reitensSi,UnidadeItemReq_reitensSi,".
        Dim sRetorno As String = ""

        Try
            
            ' The first member access on the info object. A Nothing argument raises
            ' NullReferenceException here, before any name is collected.
            If objVinculoEstoqueSIMobInfo.ObraReqEst_reitensSi Is Nothing  Then
                sRetorno = sRetorno & "ObraReqEst_reitensSi,"
            End If
    
            ' Checked regardless of the result above, so every missing name reaches the message.
            If objVinculoEstoqueSIMobInfo.InsumoItemReq_reitensSi Is Nothing  Then
                sRetorno = sRetorno & "InsumoItemReq_reitensSi,"
            End If
    
            ' Example: if only UnidadeItemReq_reitensSi is Nothing, sRetorno ends as
            ' "UnidadeItemReq_reitensSi,".
            If objVinculoEstoqueSIMobInfo.UnidadeItemReq_reitensSi Is Nothing  Then
                sRetorno = sRetorno & "UnidadeItemReq_reitensSi,"
            End If
    
            ' An empty sRetorno means all three strings are set, and the method returns without
            ' throwing.
            If sRetorno <> "" Then
                ' Throws only when at least one name was collected. The required-field message goes with
                ' the list of names.
                Throw New ExceptionValoresInvalidos(ConstMsgUAU.MsgArgumentoNulo, sRetorno)
            End If
    
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Add New"
    ''' <summary>
    ''' Merges the info object into the loaded recordset. When rows are loaded and one has the
    ''' same key, that row is overwritten in place; otherwise a new row is added. Validation
    ''' runs first, so a missing required field leaves the recordset untouched.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVinculoEstoqueSIMobInfo As VinculoEstoqueSIMobInfo)
        Try
            ValidaDados(objVinculoEstoqueSIMobInfo)
            ' With no rows loaded the key lookup is skipped and a row is always added.
            If Me.RowCount <> 0 Then
                ' Looks up the row by the key on the info object and moves the cursor. EOF
                ' afterwards means there is no match, so a new row is added.
                MyBase.FindByPrimaryKey(objVinculoEstoqueSIMobInfo)
                ' Example: with three rows loaded and key 42 on the second, the cursor stops there
                ' and the setters below overwrite that row. With key 99 absent, the view is at EOF
                ' and a fourth row is added.
                If Me.DefaultView.EOF Then
                    ' After MyBase.AddNew the setters below write into the newly added row.
                    MyBase.AddNew()
                End If
            Else
                ' Empty recordset: no search is attempted because there is nothing to match.
                MyBase.AddNew()
            End If

            ' NumVinc_reitensSI is not copied. On a new row the identity comes from the
            ' database, and a matched row was found by that same key.
            Me.NumReqEst_reitensSi = objVinculoEstoqueSIMobInfo.NumReqEst_reitensSi 
            ' These ten columns, NumReqEst_reitensSi through CasasDecItemReq_reitensSi, are
            ' written unconditionally. On a matched row they replace the stored values with
            ' whatever the info object holds.
            Me.NumItemReq_reitensSi = objVinculoEstoqueSIMobInfo.NumItemReq_reitensSi 
            Me.EmpresaReqEst_reitensSi = objVinculoEstoqueSIMobInfo.EmpresaReqEst_reitensSi 
            Me.ObraReqEst_reitensSi = objVinculoEstoqueSIMobInfo.ObraReqEst_reitensSi 
            Me.InsumoItemReq_reitensSi = objVinculoEstoqueSIMobInfo.InsumoItemReq_reitensSi 
            Me.UnidadeItemReq_reitensSi = objVinculoEstoqueSIMobInfo.UnidadeItemReq_reitensSi 
            Me.SaldoItemReq_reitensSi = objVinculoEstoqueSIMobInfo.SaldoItemReq_reitensSi 
            Me.QuantidadeItemReq_reitensSi = objVinculoEstoqueSIMobInfo.QuantidadeItemReq_reitensSi 
            Me.PrecoUnitItemReq_reitensSi = objVinculoEstoqueSIMobInfo.PrecoUnitItemReq_reitensSi 
            Me.CasasDecItemReq_reitensSi = objVinculoEstoqueSIMobInfo.CasasDecItemReq_reitensSi 
            ' Optional columns go through IsColumnNull on the info object. A null there
            ' becomes null in the row instead of whatever the typed getter returns for a null.
            If objVinculoEstoqueSIMobInfo.IsColumnNull(objVinculoEstoqueSIMobInfo.ColumnNames().CategoriaInsumo_reitensSi) Then
                ' Both the test and SetColumnNull use the name from the info object's
                ' ColumnNames(), so that text must match this entity's column name.
                Me.SetColumnNull(objVinculoEstoqueSIMobInfo.ColumnNames().CategoriaInsumo_reitensSi)
            Else
                ' On a matched row, a non-null value here replaces the stored one, while a null
                ' clears it through the branch above.
                Me.CategoriaInsumo_reitensSi = objVinculoEstoqueSIMobInfo.CategoriaInsumo_reitensSi
            End If
            If objVinculoEstoqueSIMobInfo.IsColumnNull(objVinculoEstoqueSIMobInfo.ColumnNames().DescCategInsumo_reitensSi) Then
                Me.SetColumnNull(objVinculoEstoqueSIMobInfo.ColumnNames().DescCategInsumo_reitensSi)
            Else
                Me.DescCategInsumo_reitensSi = objVinculoEstoqueSIMobInfo.DescCategInsumo_reitensSi
            End If
            If objVinculoEstoqueSIMobInfo.IsColumnNull(objVinculoEstoqueSIMobInfo.ColumnNames().CodContrato_reitensSi) Then
                Me.SetColumnNull(objVinculoEstoqueSIMobInfo.ColumnNames().CodContrato_reitensSi)
            Else
                Me.CodContrato_reitensSi = objVinculoEstoqueSIMobInfo.CodContrato_reitensSi
            End If
            If objVinculoEstoqueSIMobInfo.IsColumnNull(objVinculoEstoqueSIMobInfo.ColumnNames().Item_reitensSi) Then
                Me.SetColumnNull(objVinculoEstoqueSIMobInfo.ColumnNames().Item_reitensSi)
            Else
                Me.Item_reitensSi = objVinculoEstoqueSIMobInfo.Item_reitensSi
            End If
            ' A null date on the info object becomes a null column, never a converted default.
            If objVinculoEstoqueSIMobInfo.IsColumnNull(objVinculoEstoqueSIMobInfo.ColumnNames().MesReferencia_reitensSi) Then
                Me.SetColumnNull(objVinculoEstoqueSIMobInfo.ColumnNames().MesReferencia_reitensSi)
            Else
                Me.MesReferencia_reitensSi = objVinculoEstoqueSIMobInfo.MesReferencia_reitensSi
            End If
            If objVinculoEstoqueSIMobInfo.IsColumnNull(objVinculoEstoqueSIMobInfo.ColumnNames().NumeroItemContrato_reitensSi) Then
                Me.SetColumnNull(objVinculoEstoqueSIMobInfo.ColumnNames().NumeroItemContrato_reitensSi)
            Else
                Me.NumeroItemContrato_reitensSi = objVinculoEstoqueSIMobInfo.NumeroItemContrato_reitensSi
            End If
            If objVinculoEstoqueSIMobInfo.IsColumnNull(objVinculoEstoqueSIMobInfo.ColumnNames().Produto_reitensSi) Then
                Me.SetColumnNull(objVinculoEstoqueSIMobInfo.ColumnNames().Produto_reitensSi)
            Else
                Me.Produto_reitensSi = objVinculoEstoqueSIMobInfo.Produto_reitensSi
            End If
            If objVinculoEstoqueSIMobInfo.IsColumnNull(objVinculoEstoqueSIMobInfo.ColumnNames().DescProduto_reitensSi) Then
                Me.SetColumnNull(objVinculoEstoqueSIMobInfo.ColumnNames().DescProduto_reitensSi)
            Else
                Me.DescProduto_reitensSi = objVinculoEstoqueSIMobInfo.DescProduto_reitensSi
            End If
            If objVinculoEstoqueSIMobInfo.IsColumnNull(objVinculoEstoqueSIMobInfo.ColumnNames().Servico_reitensSi) Then
                Me.SetColumnNull(objVinculoEstoqueSIMobInfo.ColumnNames().Servico_reitensSi)
            Else
                Me.Servico_reitensSi = objVinculoEstoqueSIMobInfo.Servico_reitensSi
            End If
            If objVinculoEstoqueSIMobInfo.IsColumnNull(objVinculoEstoqueSIMobInfo.ColumnNames().DescServico_reitensSi) Then
                Me.SetColumnNull(objVinculoEstoqueSIMobInfo.ColumnNames().DescServico_reitensSi)
            Else
                Me.DescServico_reitensSi = objVinculoEstoqueSIMobInfo.DescServico_reitensSi
            End If
            ' Percent_reitensSi is copied without a null check, like the first block of
            ' columns.
            Me.Percent_reitensSi = objVinculoEstoqueSIMobInfo.Percent_reitensSi 

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Insert"
    ''' <summary>
    ''' Validates, inserts through the base class, then returns NumVinc_reitensSI as it stands
    ''' on the info object after MyBase.Insert.
    ''' </summary>
    Public Function Insert(ByVal objVinculoEstoqueSIMobInfo As VinculoEstoqueSIMobInfo) As Integer
        Try
            ' Validation comes before the insert, so a Nothing in a required string leaves the
            ' table unchanged.
            ValidaDados(objVinculoEstoqueSIMobInfo)
            ' MyBase.Insert receives the info object, and the key is then read back from that same
            ' object.
            MyBase.Insert(objVinculoEstoqueSIMobInfo)
            ' The column is BigInt but the return is Integer. CInt raises OverflowException
            ' for a key above 2,147,483,647, after the row has already been inserted.
            Return CInt(objVinculoEstoqueSIMobInfo.NumVinc_reitensSI)
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Alter"
    ''' <summary>
    ''' Runs the same required-field check as Insert, so a Nothing in one of the three VarChar
    ''' columns stops the update before MyBase.Alter.
    ''' </summary>
    Public Sub Alter(ByVal objVinculoEstoqueSIMobInfo As VinculoEstoqueSIMobInfo)

        Try
            ValidaDados(objVinculoEstoqueSIMobInfo)
            ' MyBase.Alter receives the info object only after ValidaDados has returned without
            ' throwing.
            MyBase.Alter(objVinculoEstoqueSIMobInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Delete"

    ''' <summary>
    ''' Deletes through the base class, then mirrors the removal in the loaded recordset so the
    ''' entity stops showing the row.
    ''' </summary>
    Public Sub Delete(ByVal objVinculoEstoqueSIMobInfo As VinculoEstoqueSIMobInfo)
        Dim Temp As New VinculoEstoqueSIMob
        Try

            ' A Nothing argument fails here with NullReferenceException, before MyBase.Delete is
            ' reached.
            ValidaDELETE(objVinculoEstoqueSIMobInfo.NumVinc_reitensSI)
            ' Runs before any local change. If it throws, the loaded rows are left as they
            ' were.
            MyBase.Delete(objVinculoEstoqueSIMobInfo)

            ' With no rows loaded there is nothing to mirror.
            If Me.RowCount <> 0 Then
                ' The position and filter are saved because FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro puts them back after the local removal.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A separate key object holding only NumVinc_reitensSI, as in Delete(Long).
                ' FindByPrimaryKey is given this object instead of the caller's.
                Dim key As New VinculoEstoqueSIMobInfo()
                key.NumVinc_reitensSI = objVinculoEstoqueSIMobInfo.NumVinc_reitensSI

                ' Moves the cursor to the loaded row with that key, or to EOF when none is loaded.
                MyBase.FindByPrimaryKey(key)
                ' When the deleted key is not among the loaded rows, nothing local changes.
                If Not Me.DefaultView.EOF Then
                    ' Delete and AcceptChanges both use adAffectCurrent, so only the row found
                    ' by the key is affected.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not the row was found, so the saved position and filter come
                ' back unless an exception occurs between the save and this line.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region	

End Class
