' Maps the VoltaAutomatico table onto an entity built on SqlClientEntity: typed and text
' properties read and write the current row, and the base class runs the SQL text and commands
' built here. Loading goes through LoadAll or LoadByPrimaryKey, which pass statement text and
' parameters to LoadFromSql. Saving uses GetInsertCommand, GetUpdateCommand and GetDeleteCommand,
' and the insert and update share the parameter order fixed in CreateParameters. The sixteen
' column names are repeated in ColumnNames, VoltaAutomaticoColumnNames, Parameters, MyFields and
' every clause class, so all of those lists must change together. Where, Aggregate and Joins are
' created on first use for each entity and register conditions on its Query, where they pile up
' until the matching reset or clear method runs.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


Partial Public MustInherit Class _VoltaAutomatico
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' QuerySource is the table name used by every statement built in this class. It also ties
    ''' the where conditions to this table.
    ''' </summary>
    Public Sub New()
        ' LoadAll puts this name into its SELECT without brackets, while LoadByPrimaryKey, the
        ' insert and the delete write it as [VoltaAutomatico]. Any new value must therefore work
        ' both bare and bracketed.
        Me.QuerySource = "VoltaAutomatico"
    End Sub

    ''' <summary>
    ''' Adds no work of its own to the base AddNew. A class derived from this one can override it
    ''' again and still reach the base behaviour through MyBase.AddNew.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Declared Shadows rather than Overrides, so a call made through a base-typed reference
    ''' runs the base LoadAll instead of this one.
    ''' </summary>
    Public Shadows Function LoadAll() As Boolean

        ' The base call gets Nothing instead of a parameter dictionary, which fits a statement
        ' that contains no parameter markers.
        Dim parameters As ListDictionary = Nothing

        ' No parameters are passed, and the statement has no condition: every row of the table
        ' is loaded.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)

    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_va As Int32) As Boolean

        ' A new dictionary on every call, so a value from an earlier lookup cannot reach this
        ' statement. CriaDeclaracaoParametros and LoadFromSql both receive this same instance.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim where As String = ""

        ' The dictionary key is a Parameter object, not a string. Each read of Parameters.Num_va
        ' builds a new object, so the key is the instance created on this line: named @Num_va,
        ' type Int, size 0. Its value is the Int32 argument.
        parameters.Add(_VoltaAutomatico.Parameters.Num_va, Num_va)

        ' sql starts with the text CriaDeclaracaoParametros builds from parameters, which
        ' holds only the key. The SELECT is appended after it.
        Dim sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' where is still empty here, so this line ends in "WHERE ". The key condition is added
        ' only at the return, after GetWherePrimaryKey has filled where.
        sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where

        where = Me.GetWherePrimaryKey()

        ' The final text is the parameter part, then "SELECT * FROM [VoltaAutomatico] WHERE ",
        ' then the condition from GetWherePrimaryKey.
        Return MyBase.LoadFromSql(sql & where, parameters)

    End Function


    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It stays Nothing until that method first runs, and no
    ''' shown code sets it back to Nothing.
    ''' </summary>
    Private aws As VoltaAutomaticoColumnNames

    ''' <summary>
    ''' The instance is created on the first call and kept for the life of the entity, so all
    ''' callers share one object.
    ''' </summary>
    Public Function ColumnNamesCOM() As VoltaAutomaticoColumnNames
        If aws Is Nothing Then
            aws = New VoltaAutomaticoColumnNames
        End If
        Return aws
    End Function

#Region "ColumnNames"
    ''' <summary>
    ''' The constants must match the table columns and, with "@" added, the names in Parameters.
    ''' The where, aggregate and join conditions all key on these strings.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames

        ''' <summary>
        ''' Key and identity column. GetPrimaryKeyFields, GetIdentityField and the typed and text
        ''' properties spell "Num_va" as their own literals instead of using this constant. Renaming
        ''' the column means editing each of those places, not only this line.
        ''' </summary>
        Public Const Num_va As String = "Num_va"
        ''' <summary>
        ''' Pairs with the Int16 property Empresa_va and the SmallInt parameter of the same name.
        ''' </summary>
        Public Const Empresa_va As String = "Empresa_va"
        ''' <summary>
        ''' Pairs with a String property and a VarChar parameter of size 5.
        ''' </summary>
        Public Const Obra_va As String = "Obra_va"
        ''' <summary>
        ''' Pairs with a String property and a VarChar parameter of size 30.
        ''' </summary>
        Public Const CodGrupoObr_va As String = "CodGrupoObr_va"
        ''' <summary>
        ''' This name ends in _v, not _va. Parameters, MyFields, the typed and text properties and
        ''' every clause use the same spelling, so it must stay as is everywhere or change
        ''' everywhere at once.
        ''' </summary>
        Public Const AcaoPgtoSemQ_v As String = "AcaoPgtoSemQ_v"
        Public Const AcaoServicoNaoAcompanhado_va As String = "AcaoServicoNaoAcompanhado_va"
        Public Const AcaoDescartarPredecessorasServ_va As String = "AcaoDescartarPredecessorasServ_va"
        Public Const AcaoPedidosEmCotacao_va As String = "AcaoPedidosEmCotacao_va"
        Public Const AcaoEstoqueNaoAplicado_va As String = "AcaoEstoqueNaoAplicado_va"
        Public Const AcaoPgtoAcompEntrega_va As String = "AcaoPgtoAcompEntrega_va"
        Public Const AcaoSolicitacaoReplan_va As String = "AcaoSolicitacaoReplan_va"
        Public Const AcaoSaldoSI_va As String = "AcaoSaldoSI_va"
        Public Const AcaoLiberarPlan_va As String = "AcaoLiberarPlan_va"
        ''' <summary>
        ''' Stored through a Byte property like the Acao columns before it.
        ''' </summary>
        Public Const TipoFechamento_va As String = "TipoFechamento_va"
        ''' <summary>
        ''' The only column read and written as DateTime, through GetDateTime, SetDateTime and their
        ''' text forms.
        ''' </summary>
        Public Const MesReferencia_va As String = "MesReferencia_va"
        ''' <summary>
        ''' Last of the sixteen names. CreateParameters appends the fifteen columns other than
        ''' Num_va first, then Num_va.
        ''' </summary>
        Public Const PeriodoTransfSaldoSI_va As String = "PeriodoTransfSaldoSI_va"

    End Class

    ''' <summary>
    ''' Holds the same names as ColumnNames, as read-only properties on a ComClass so COM
    ''' clients can reach them. Both lists must change together.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class VoltaAutomaticoColumnNames

        ''' <summary>
        ''' COM clients can create a ComClass only through a public constructor with no parameters,
        ''' and this is that constructor.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Each getter returns its own string literal instead of ColumnNames.Num_va. The compiler
        ''' does not link the two lists, so they drift apart if only one is edited.
        ''' </summary>
        Public ReadOnly Property Num_va() As String
            Get
                Return "Num_va"
            End Get
        End Property
        Public ReadOnly Property Empresa_va() As String
            Get
                Return "Empresa_va"
            End Get
        End Property
        Public ReadOnly Property Obra_va() As String
            Get
                Return "Obra_va"
            End Get
        End Property
        Public ReadOnly Property CodGrupoObr_va() As String
            Get
                Return "CodGrupoObr_va"
            End Get
        End Property
        ''' <summary>
        ''' Keeps the _v spelling of the column and matches the ColumnNames constant letter for
        ''' letter.
        ''' </summary>
        Public ReadOnly Property AcaoPgtoSemQ_v() As String
            Get
                Return "AcaoPgtoSemQ_v"
            End Get
        End Property
        Public ReadOnly Property AcaoServicoNaoAcompanhado_va() As String
            Get
                Return "AcaoServicoNaoAcompanhado_va"
            End Get
        End Property
        Public ReadOnly Property AcaoDescartarPredecessorasServ_va() As String
            Get
                Return "AcaoDescartarPredecessorasServ_va"
            End Get
        End Property
        Public ReadOnly Property AcaoPedidosEmCotacao_va() As String
            Get
                Return "AcaoPedidosEmCotacao_va"
            End Get
        End Property
        Public ReadOnly Property AcaoEstoqueNaoAplicado_va() As String
            Get
                Return "AcaoEstoqueNaoAplicado_va"
            End Get
        End Property
        Public ReadOnly Property AcaoPgtoAcompEntrega_va() As String
            Get
                Return "AcaoPgtoAcompEntrega_va"
            End Get
        End Property
        Public ReadOnly Property AcaoSolicitacaoReplan_va() As String
            Get
                Return "AcaoSolicitacaoReplan_va"
            End Get
        End Property
        Public ReadOnly Property AcaoSaldoSI_va() As String
            Get
                Return "AcaoSaldoSI_va"
            End Get
        End Property
        Public ReadOnly Property AcaoLiberarPlan_va() As String
            Get
                Return "AcaoLiberarPlan_va"
            End Get
        End Property
        Public ReadOnly Property TipoFechamento_va() As String
            Get
                Return "TipoFechamento_va"
            End Get
        End Property
        ''' <summary>
        ''' Returns only the column name. The DateTime type of this column is known to Parameters
        ''' and the typed property, not here.
        ''' </summary>
        Public ReadOnly Property MesReferencia_va() As String
            Get
                Return "MesReferencia_va"
            End Get
        End Property
        ''' <summary>
        ''' Last name in the COM list. A new column needs a property here as well as a constant in
        ''' ColumnNames.
        ''' </summary>
        Public ReadOnly Property PeriodoTransfSaldoSI_va() As String
            Get
                Return "PeriodoTransfSaldoSI_va"
            End Get
        End Property

    End Class

#End Region


    ''' <summary>
    ''' Each property calls CriaADODBAParameter with the column name prefixed by "@", the SQL
    ''' type and a size. The size is 0 for fixed-width types. Every read makes a new call, so
    ''' two reads of one property are two separate calls.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Num_va() As UAUADODB.Parameter
            Get
                ' Int matches the Int32 type of the Num_va property.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_va", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        ''' <summary>
        ''' Position 1 of 16 in CreateParameters. In the insert its value fills the first ? and its
        ''' name gives the first column, [Empresa_va].
        ''' </summary>
        Public Shared ReadOnly Property Empresa_va() As UAUADODB.Parameter
            Get
                ' SmallInt matches the Int16 property, range -32768 to 32767.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_va", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' Position 2 of 16 in CreateParameters, so it binds to the second ? of the insert and
        ''' names the second column.
        ''' </summary>
        Public Shared ReadOnly Property Obra_va() As UAUADODB.Parameter
            Get
                ' 5 is the VarChar length passed for Obra_va. It has to stay in step with the
                ' column width.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_va", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        ''' <summary>
        ''' Position 3 of 16 in CreateParameters, bound to the third ? of the insert.
        ''' </summary>
        Public Shared ReadOnly Property CodGrupoObr_va() As UAUADODB.Parameter
            Get
                ' 30 is the VarChar length passed for CodGrupoObr_va. It has to stay in step
                ' with the column width.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodGrupoObr_va", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        ''' <summary>
        ''' Position 4 of 16 and the first TinyInt parameter. From here to PeriodoTransfSaldoSI_va
        ''' every entry is TinyInt with size 0, except MesReferencia_va.
        ''' </summary>
        Public Shared ReadOnly Property AcaoPgtoSemQ_v() As UAUADODB.Parameter
            Get
                ' TinyInt matches the Byte properties: values 0 to 255, no negatives.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AcaoPgtoSemQ_v", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' Position 5 of 16 in CreateParameters. It is read and written through the Byte property
        ''' of the same name.
        ''' </summary>
        Public Shared ReadOnly Property AcaoServicoNaoAcompanhado_va() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AcaoServicoNaoAcompanhado_va", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' Position 6 of 16 in CreateParameters, bound to the sixth ? of the insert.
        ''' </summary>
        Public Shared ReadOnly Property AcaoDescartarPredecessorasServ_va() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AcaoDescartarPredecessorasServ_va", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' Position 7 of 16 in CreateParameters.
        ''' </summary>
        Public Shared ReadOnly Property AcaoPedidosEmCotacao_va() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AcaoPedidosEmCotacao_va", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' Position 8 of 16 in CreateParameters.
        ''' </summary>
        Public Shared ReadOnly Property AcaoEstoqueNaoAplicado_va() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AcaoEstoqueNaoAplicado_va", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' Position 9 of 16 in CreateParameters.
        ''' </summary>
        Public Shared ReadOnly Property AcaoPgtoAcompEntrega_va() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AcaoPgtoAcompEntrega_va", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' Position 10 of 16 in CreateParameters.
        ''' </summary>
        Public Shared ReadOnly Property AcaoSolicitacaoReplan_va() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AcaoSolicitacaoReplan_va", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' Position 11 of 16 in CreateParameters.
        ''' </summary>
        Public Shared ReadOnly Property AcaoSaldoSI_va() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AcaoSaldoSI_va", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' Position 12 of 16 in CreateParameters.
        ''' </summary>
        Public Shared ReadOnly Property AcaoLiberarPlan_va() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AcaoLiberarPlan_va", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' Position 13 of 16 in CreateParameters, bound to the thirteenth ? of the insert.
        ''' </summary>
        Public Shared ReadOnly Property TipoFechamento_va() As UAUADODB.Parameter
            Get
                ' Same TinyInt type as the other action columns, so the closing type also
                ' holds only 0 to 255.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoFechamento_va", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' Position 14 of 16 in CreateParameters, the only entry there whose type is neither
        ''' integer nor VarChar.
        ''' </summary>
        Public Shared ReadOnly Property MesReferencia_va() As UAUADODB.Parameter
            Get
                ' The only date parameter. It carries a full DateTime, although the column is
                ' used for a reference month.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@MesReferencia_va", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        ''' <summary>
        ''' Position 15 of 16, the last one before Num_va. Its ? is the final marker inside the
        ''' VALUES list of the insert, and the marker after SELECT belongs to the key.
        ''' </summary>
        Public Shared ReadOnly Property PeriodoTransfSaldoSI_va() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PeriodoTransfSaldoSI_va", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class


    ''' <summary>
    ''' One Field slot per column, passed to GetField together with the column name on every
    ''' typed read and write. Each entity has its own instance.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Slots start as Nothing and no shown code assigns them. Each one goes into GetField
        ''' together with its own column text, so a property must always pass the matching slot and
        ''' name as a pair.
        ''' </summary>
        Public Property Num_va() As UAUADODB.Field
        Public Property Empresa_va() As UAUADODB.Field
        Public Property Obra_va() As UAUADODB.Field
        Public Property CodGrupoObr_va() As UAUADODB.Field
        Public Property AcaoPgtoSemQ_v() As UAUADODB.Field
        Public Property AcaoServicoNaoAcompanhado_va() As UAUADODB.Field
        Public Property AcaoDescartarPredecessorasServ_va() As UAUADODB.Field
        Public Property AcaoPedidosEmCotacao_va() As UAUADODB.Field
        Public Property AcaoEstoqueNaoAplicado_va() As UAUADODB.Field
        Public Property AcaoPgtoAcompEntrega_va() As UAUADODB.Field
        Public Property AcaoSolicitacaoReplan_va() As UAUADODB.Field
        Public Property AcaoSaldoSI_va() As UAUADODB.Field
        Public Property AcaoLiberarPlan_va() As UAUADODB.Field
        Public Property TipoFechamento_va() As UAUADODB.Field
        Public Property MesReferencia_va() As UAUADODB.Field
        Public Property PeriodoTransfSaldoSI_va() As UAUADODB.Field
    End Class

    ''' <summary>
    ''' One MyFields per entity, created by the field initializer and never replaced, so the sixteen
    ''' slots last as long as the entity.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' The typed properties read and write the current row. The .NET type of each matches its
    ''' parameter: Int32 for Int, Int16 for SmallInt, Byte for TinyInt, DateTime for DateTime
    ''' and String for VarChar.
    ''' </summary>
    Public Overridable Property Num_va() As Int32

        Get
            ' There is no IsColumnNull test here, unlike in s_Num_va, so a NULL key is left
            ' entirely to GetInteger. Use s_Num_va where NULL must come back as an empty string.
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_va, "Num_va"))
        End Get
        Set(ByVal Value As Int32)
            ' Uses the same slot and column text as the getter, so the getter and setter work on
            ' one Field.
            MyBase.SetInteger(MyBase.GetField(fields.Num_va, "Num_va"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Int16 holds -32768 to 32767, the same range as the SmallInt parameter. A wider number fails
    ''' in the caller's conversion to Int16 before this setter is reached.
    ''' </summary>
    Public Overridable Property Empresa_va() As Int16

        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_va, "Empresa_va"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_va, "Empresa_va"), Value)
        End Set
    End Property
    ''' <summary>
    ''' The String goes to SetString unchanged. This property neither trims it nor checks it against
    ''' the size 5 given to the Obra_va parameter.
    ''' </summary>
    Public Overridable Property Obra_va() As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_va, "Obra_va"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_va, "Obra_va"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Same pattern as Obra_va. Here the parameter size is 30, and again nothing in this property
    ''' checks the length.
    ''' </summary>
    Public Overridable Property CodGrupoObr_va() As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodGrupoObr_va, "CodGrupoObr_va"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodGrupoObr_va, "CodGrupoObr_va"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Byte holds 0 to 255, the same range as TinyInt. A value outside it cannot reach this
    ''' setter.
    ''' </summary>
    Public Overridable Property AcaoPgtoSemQ_v() As Byte

        Get
            ' GetByte gets the AcaoPgtoSemQ_v slot with the _v column text, the spelling
            ' ColumnNames uses.
            Return MyBase.GetByte(MyBase.GetField(fields.AcaoPgtoSemQ_v, "AcaoPgtoSemQ_v"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AcaoPgtoSemQ_v, "AcaoPgtoSemQ_v"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Another TinyInt column, read by GetByte and written by SetByte through its own slot. The
    ''' Acao properties that follow repeat this pattern with only the column changed.
    ''' </summary>
    Public Overridable Property AcaoServicoNaoAcompanhado_va() As Byte

        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AcaoServicoNaoAcompanhado_va, "AcaoServicoNaoAcompanhado_va"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AcaoServicoNaoAcompanhado_va, "AcaoServicoNaoAcompanhado_va"), Value)
        End Set
    End Property
    Public Overridable Property AcaoDescartarPredecessorasServ_va() As Byte

        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AcaoDescartarPredecessorasServ_va, "AcaoDescartarPredecessorasServ_va"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AcaoDescartarPredecessorasServ_va, "AcaoDescartarPredecessorasServ_va"), Value)
        End Set
    End Property
    Public Overridable Property AcaoPedidosEmCotacao_va() As Byte

        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AcaoPedidosEmCotacao_va, "AcaoPedidosEmCotacao_va"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AcaoPedidosEmCotacao_va, "AcaoPedidosEmCotacao_va"), Value)
        End Set
    End Property
    Public Overridable Property AcaoEstoqueNaoAplicado_va() As Byte

        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AcaoEstoqueNaoAplicado_va, "AcaoEstoqueNaoAplicado_va"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AcaoEstoqueNaoAplicado_va, "AcaoEstoqueNaoAplicado_va"), Value)
        End Set
    End Property
    Public Overridable Property AcaoPgtoAcompEntrega_va() As Byte

        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AcaoPgtoAcompEntrega_va, "AcaoPgtoAcompEntrega_va"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AcaoPgtoAcompEntrega_va, "AcaoPgtoAcompEntrega_va"), Value)
        End Set
    End Property
    Public Overridable Property AcaoSolicitacaoReplan_va() As Byte

        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AcaoSolicitacaoReplan_va, "AcaoSolicitacaoReplan_va"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AcaoSolicitacaoReplan_va, "AcaoSolicitacaoReplan_va"), Value)
        End Set
    End Property
    Public Overridable Property AcaoSaldoSI_va() As Byte

        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AcaoSaldoSI_va, "AcaoSaldoSI_va"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AcaoSaldoSI_va, "AcaoSaldoSI_va"), Value)
        End Set
    End Property
    Public Overridable Property AcaoLiberarPlan_va() As Byte

        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AcaoLiberarPlan_va, "AcaoLiberarPlan_va"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AcaoLiberarPlan_va, "AcaoLiberarPlan_va"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Same Byte path as the Acao columns. As with them, the typed getter does not check for NULL.
    ''' </summary>
    Public Overridable Property TipoFechamento_va() As Byte

        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoFechamento_va, "TipoFechamento_va"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoFechamento_va, "TipoFechamento_va"), Value)
        End Set
    End Property
    ''' <summary>
    ''' The full DateTime is stored, including any time part the caller supplies.
    ''' </summary>
    Public Overridable Property MesReferencia_va() As DateTime

        Get
            ' Returns the whole DateTime from GetDateTime. No part of it is cut down to a month
            ' here.
            Return MyBase.GetDateTime(MyBase.GetField(fields.MesReferencia_va, "MesReferencia_va"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.MesReferencia_va, "MesReferencia_va"), Value)
        End Set
    End Property
    ''' <summary>
    ''' A Byte like the action columns. It closes the list of sixteen typed properties, and its s_
    ''' form closes the text list below.
    ''' </summary>
    Public Overridable Property PeriodoTransfSaldoSI_va() As Byte

        Get
            Return MyBase.GetByte(MyBase.GetField(fields.PeriodoTransfSaldoSI_va, "PeriodoTransfSaldoSI_va"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.PeriodoTransfSaldoSI_va, "PeriodoTransfSaldoSI_va"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Text form of each column. Reading a NULL column gives String.Empty, and writing
    ''' String.Empty stores NULL. Through these properties an empty text can never be stored,
    ''' and a NULL always reads back as "".
    ''' </summary>
    Public Overridable Property s_Num_va() As String
        Get
            ' The NULL test comes before GetField, so a NULL column never reaches
            ' GetIntegerAsString.
            If MyBase.IsColumnNull("Num_va") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_va, "Num_va"))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, = treats Nothing as equal to an empty string, so assigning Nothing
            ' here also stores NULL, not only assigning "".
            If String.Empty = value Then
                ' Sets the column to NULL by name, without passing through the typed Num_va setter
                ' or its Field slot.
                MyBase.SetColumnNull("Num_va")
            Else
                ' Non-empty text is converted by SetIntegerAsString and then goes through the
                ' typed Num_va setter, the same path as a direct assignment.
                Me.Num_va = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of Empresa_va. For example, "" stores NULL, while "12" goes through
    ''' SetShortAsString and then through the Int16 setter and SetShort.
    ''' </summary>
    Public Overridable Property s_Empresa_va() As String
        Get
            If MyBase.IsColumnNull("Empresa_va") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_va, "Empresa_va"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Same rule as s_Num_va: "" and Nothing both take the NULL branch. "0" is not empty,
            ' so it goes through SetShortAsString like any other number.
            If String.Empty = value Then
                MyBase.SetColumnNull("Empresa_va")
            Else
                ' Text outside the Int16 range cannot be assigned to Empresa_va. Whatever
                ' SetShortAsString does with it happens before the assignment.
                Me.Empresa_va = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' For this VarChar column, String.Empty maps to NULL, not to an empty value in the table.
    ''' </summary>
    Public Overridable Property s_Obra_va() As String
        Get
            ' IsColumnNull is asked by column text, so this literal must match the column text
            ' passed to GetField on the line after it.
            If MyBase.IsColumnNull("Obra_va") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_va, "Obra_va"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Obra_va")
            Else
                ' Text made only of spaces is not String.Empty, so " " goes to SetStringAsString
                ' and is stored instead of becoming NULL.
                Me.Obra_va = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same NULL mapping as s_Obra_va. Nothing in this property compares the text length with the
    ''' 30 given to the parameter.
    ''' </summary>
    Public Overridable Property s_CodGrupoObr_va() As String
        Get
            If MyBase.IsColumnNull("CodGrupoObr_va") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodGrupoObr_va, "CodGrupoObr_va"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CodGrupoObr_va")
            Else
                Me.CodGrupoObr_va = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of a Byte column. NULL reads as "", writing "" stores NULL, and any other text is
    ''' converted by SetByteAsString and stored through the typed setter.
    ''' </summary>
    Public Overridable Property s_AcaoPgtoSemQ_v() As String
        Get
            If MyBase.IsColumnNull("AcaoPgtoSemQ_v") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AcaoPgtoSemQ_v, "AcaoPgtoSemQ_v"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("AcaoPgtoSemQ_v")
            Else
                ' The text is converted by SetByteAsString. Only values from 0 to 255 fit the
                ' Byte property.
                Me.AcaoPgtoSemQ_v = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Identical to s_AcaoPgtoSemQ_v apart from the column. The empty-text rule and the Byte
    ''' conversion are the same.
    ''' </summary>
    Public Overridable Property s_AcaoServicoNaoAcompanhado_va() As String
        Get
            If MyBase.IsColumnNull("AcaoServicoNaoAcompanhado_va") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AcaoServicoNaoAcompanhado_va, "AcaoServicoNaoAcompanhado_va"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("AcaoServicoNaoAcompanhado_va")
            Else
                Me.AcaoServicoNaoAcompanhado_va = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The column text appears three times in this property, in IsColumnNull, GetField and
    ''' SetColumnNull, and all three must name the same column.
    ''' </summary>
    Public Overridable Property s_AcaoDescartarPredecessorasServ_va() As String
        Get
            If MyBase.IsColumnNull("AcaoDescartarPredecessorasServ_va") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AcaoDescartarPredecessorasServ_va, "AcaoDescartarPredecessorasServ_va"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("AcaoDescartarPredecessorasServ_va")
            Else
                Me.AcaoDescartarPredecessorasServ_va = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The setter assigns through Me.AcaoPedidosEmCotacao_va, so an override of that Overridable
    ''' property in a derived class also runs on text writes. The getter calls GetField directly and
    ''' bypasses any such override.
    ''' </summary>
    Public Overridable Property s_AcaoPedidosEmCotacao_va() As String
        Get
            If MyBase.IsColumnNull("AcaoPedidosEmCotacao_va") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AcaoPedidosEmCotacao_va, "AcaoPedidosEmCotacao_va"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("AcaoPedidosEmCotacao_va")
            Else
                Me.AcaoPedidosEmCotacao_va = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_AcaoEstoqueNaoAplicado_va() As String
        Get
            If MyBase.IsColumnNull("AcaoEstoqueNaoAplicado_va") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AcaoEstoqueNaoAplicado_va, "AcaoEstoqueNaoAplicado_va"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("AcaoEstoqueNaoAplicado_va")
            Else
                Me.AcaoEstoqueNaoAplicado_va = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_AcaoPgtoAcompEntrega_va() As String
        Get
            If MyBase.IsColumnNull("AcaoPgtoAcompEntrega_va") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AcaoPgtoAcompEntrega_va, "AcaoPgtoAcompEntrega_va"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("AcaoPgtoAcompEntrega_va")
            Else
                Me.AcaoPgtoAcompEntrega_va = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_AcaoSolicitacaoReplan_va() As String
        Get
            If MyBase.IsColumnNull("AcaoSolicitacaoReplan_va") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AcaoSolicitacaoReplan_va, "AcaoSolicitacaoReplan_va"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("AcaoSolicitacaoReplan_va")
            Else
                Me.AcaoSolicitacaoReplan_va = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_AcaoSaldoSI_va() As String
        Get
            If MyBase.IsColumnNull("AcaoSaldoSI_va") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AcaoSaldoSI_va, "AcaoSaldoSI_va"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("AcaoSaldoSI_va")
            Else
                Me.AcaoSaldoSI_va = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_AcaoLiberarPlan_va() As String
        Get
            If MyBase.IsColumnNull("AcaoLiberarPlan_va") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AcaoLiberarPlan_va, "AcaoLiberarPlan_va"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("AcaoLiberarPlan_va")
            Else
                Me.AcaoLiberarPlan_va = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of TipoFechamento_va. Text for a number above 255 cannot end up in the Byte
    ''' property, whatever SetByteAsString does with it.
    ''' </summary>
    Public Overridable Property s_TipoFechamento_va() As String
        Get
            If MyBase.IsColumnNull("TipoFechamento_va") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoFechamento_va, "TipoFechamento_va"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("TipoFechamento_va")
            Else
                Me.TipoFechamento_va = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The date text is converted by SetDateTimeAsString, so the accepted format is that
    ''' method's.
    ''' </summary>
    Public Overridable Property s_MesReferencia_va() As String
        Get
            If MyBase.IsColumnNull("MesReferencia_va") Then
                Return String.Empty
            Else
                ' The text a reader sees is produced by GetDateTimeAsString, so the display format
                ' is that method's.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.MesReferencia_va, "MesReferencia_va"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                ' An empty text clears the date to NULL. No default date is put in its place.
                MyBase.SetColumnNull("MesReferencia_va")
            Else
                Me.MesReferencia_va = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_PeriodoTransfSaldoSI_va() As String
        Get
            If MyBase.IsColumnNull("PeriodoTransfSaldoSI_va") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.PeriodoTransfSaldoSI_va, "PeriodoTransfSaldoSI_va"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("PeriodoTransfSaldoSI_va")
            Else
                ' Last of the text properties. A new column needs its own typed and s_ pair in
                ' this same pattern.
                Me.PeriodoTransfSaldoSI_va = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


#Region "Where Clause"
    ''' <summary>
    ''' Nothing until Where is first read. After that the clause lives as long as the entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' The clause is created on first use and kept. Every condition added through it goes to
    ''' the same Query until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' The clause keeps Me as its entity, so every condition it registers goes to this
                ' entity's Query, tagged with its QuerySource.
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Each property returns one cached WhereParameter per column, built through TearOff on
    ''' first read. Reading Where.Obra_va twice works on the same condition rather than adding a
    ''' second one.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause
        ''' <summary>
        ''' Takes a BusinessEntity. The tear-off properties reach Query and QuerySource through this
        ''' reference, so any entity passed here must expose both.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built once for each clause. It holds only a reference back to this clause and no
        ''' conditions of its own.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' TearOff properties are not cached. Each read creates a new WhereParameter and
        ''' registers it with Query, which is the way to put two conditions on one column, for
        ''' example two on MesReferencia_va.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' The first read calls TearOff.Num_va, which creates and registers the condition. Later
        ''' reads return the cached object, so this path puts one Num_va condition on the Query.
        ''' </summary>
        Public ReadOnly Property Num_va() As WhereParameter
            Get
                If _Num_va_W Is Nothing Then
                    _Num_va_W = TearOff.Num_va
                End If
                Return _Num_va_W
            End Get
        End Property
        ''' <summary>
        ''' Same caching as Num_va. Once read, Where.Empresa_va keeps returning the object that
        ''' TearOff registered with the Query.
        ''' </summary>
        Public ReadOnly Property Empresa_va() As WhereParameter
            Get
                If _Empresa_va_W Is Nothing Then
                    _Empresa_va_W = TearOff.Empresa_va
                End If
                Return _Empresa_va_W
            End Get
        End Property
        Public ReadOnly Property Obra_va() As WhereParameter
            Get
                If _Obra_va_W Is Nothing Then
                    _Obra_va_W = TearOff.Obra_va
                End If
                Return _Obra_va_W
            End Get
        End Property
        Public ReadOnly Property CodGrupoObr_va() As WhereParameter
            Get
                If _CodGrupoObr_va_W Is Nothing Then
                    _CodGrupoObr_va_W = TearOff.CodGrupoObr_va
                End If
                Return _CodGrupoObr_va_W
            End Get
        End Property
        Public ReadOnly Property AcaoPgtoSemQ_v() As WhereParameter
            Get
                If _AcaoPgtoSemQ_v_W Is Nothing Then
                    _AcaoPgtoSemQ_v_W = TearOff.AcaoPgtoSemQ_v
                End If
                Return _AcaoPgtoSemQ_v_W
            End Get
        End Property
        Public ReadOnly Property AcaoServicoNaoAcompanhado_va() As WhereParameter
            Get
                If _AcaoServicoNaoAcompanhado_va_W Is Nothing Then
                    _AcaoServicoNaoAcompanhado_va_W = TearOff.AcaoServicoNaoAcompanhado_va
                End If
                Return _AcaoServicoNaoAcompanhado_va_W
            End Get
        End Property
        Public ReadOnly Property AcaoDescartarPredecessorasServ_va() As WhereParameter
            Get
                If _AcaoDescartarPredecessorasServ_va_W Is Nothing Then
                    _AcaoDescartarPredecessorasServ_va_W = TearOff.AcaoDescartarPredecessorasServ_va
                End If
                Return _AcaoDescartarPredecessorasServ_va_W
            End Get
        End Property
        Public ReadOnly Property AcaoPedidosEmCotacao_va() As WhereParameter
            Get
                If _AcaoPedidosEmCotacao_va_W Is Nothing Then
                    _AcaoPedidosEmCotacao_va_W = TearOff.AcaoPedidosEmCotacao_va
                End If
                Return _AcaoPedidosEmCotacao_va_W
            End Get
        End Property
        Public ReadOnly Property AcaoEstoqueNaoAplicado_va() As WhereParameter
            Get
                If _AcaoEstoqueNaoAplicado_va_W Is Nothing Then
                    _AcaoEstoqueNaoAplicado_va_W = TearOff.AcaoEstoqueNaoAplicado_va
                End If
                Return _AcaoEstoqueNaoAplicado_va_W
            End Get
        End Property
        Public ReadOnly Property AcaoPgtoAcompEntrega_va() As WhereParameter
            Get
                If _AcaoPgtoAcompEntrega_va_W Is Nothing Then
                    _AcaoPgtoAcompEntrega_va_W = TearOff.AcaoPgtoAcompEntrega_va
                End If
                Return _AcaoPgtoAcompEntrega_va_W
            End Get
        End Property
        Public ReadOnly Property AcaoSolicitacaoReplan_va() As WhereParameter
            Get
                If _AcaoSolicitacaoReplan_va_W Is Nothing Then
                    _AcaoSolicitacaoReplan_va_W = TearOff.AcaoSolicitacaoReplan_va
                End If
                Return _AcaoSolicitacaoReplan_va_W
            End Get
        End Property
        Public ReadOnly Property AcaoSaldoSI_va() As WhereParameter
            Get
                If _AcaoSaldoSI_va_W Is Nothing Then
                    _AcaoSaldoSI_va_W = TearOff.AcaoSaldoSI_va
                End If
                Return _AcaoSaldoSI_va_W
            End Get
        End Property
        Public ReadOnly Property AcaoLiberarPlan_va() As WhereParameter
            Get
                If _AcaoLiberarPlan_va_W Is Nothing Then
                    _AcaoLiberarPlan_va_W = TearOff.AcaoLiberarPlan_va
                End If
                Return _AcaoLiberarPlan_va_W
            End Get
        End Property
        Public ReadOnly Property TipoFechamento_va() As WhereParameter
            Get
                If _TipoFechamento_va_W Is Nothing Then
                    _TipoFechamento_va_W = TearOff.TipoFechamento_va
                End If
                Return _TipoFechamento_va_W
            End Get
        End Property
        Public ReadOnly Property MesReferencia_va() As WhereParameter
            Get
                If _MesReferencia_va_W Is Nothing Then
                    _MesReferencia_va_W = TearOff.MesReferencia_va
                End If
                Return _MesReferencia_va_W
            End Get
        End Property
        ''' <summary>
        ''' Last cached where property. A new column needs a property here, a cache field below, a
        ''' line in WhereClauseReset and a TearOff property.
        ''' </summary>
        Public ReadOnly Property PeriodoTransfSaldoSI_va() As WhereParameter
            Get
                If _PeriodoTransfSaldoSI_va_W Is Nothing Then
                    _PeriodoTransfSaldoSI_va_W = TearOff.PeriodoTransfSaldoSI_va
                End If
                Return _PeriodoTransfSaldoSI_va_W
            End Get
        End Property

        ''' <summary>
        ''' One cache field per column. Each is Nothing until its property is read, and again after
        ''' WhereClauseReset.
        ''' </summary>
        Private _Num_va_W As WhereParameter = Nothing
        Private _Empresa_va_W As WhereParameter = Nothing
        Private _Obra_va_W As WhereParameter = Nothing
        Private _CodGrupoObr_va_W As WhereParameter = Nothing
        Private _AcaoPgtoSemQ_v_W As WhereParameter = Nothing
        Private _AcaoServicoNaoAcompanhado_va_W As WhereParameter = Nothing
        Private _AcaoDescartarPredecessorasServ_va_W As WhereParameter = Nothing
        Private _AcaoPedidosEmCotacao_va_W As WhereParameter = Nothing
        Private _AcaoEstoqueNaoAplicado_va_W As WhereParameter = Nothing
        Private _AcaoPgtoAcompEntrega_va_W As WhereParameter = Nothing
        Private _AcaoSolicitacaoReplan_va_W As WhereParameter = Nothing
        Private _AcaoSaldoSI_va_W As WhereParameter = Nothing
        Private _AcaoLiberarPlan_va_W As WhereParameter = Nothing
        Private _TipoFechamento_va_W As WhereParameter = Nothing
        Private _MesReferencia_va_W As WhereParameter = Nothing
        Private _PeriodoTransfSaldoSI_va_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both the cached parameters and the Query's list. Clearing only the cache
        ''' would leave old conditions in the next query. Flushing only the Query would leave
        ''' cached objects that the next read returns but the Query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' All sixteen caches are cleared before the Query flush, so the next read of any
            ' property registers a new condition on the emptied Query.
            _Num_va_W = Nothing
            _Empresa_va_W = Nothing
            _Obra_va_W = Nothing
            _CodGrupoObr_va_W = Nothing
            _AcaoPgtoSemQ_v_W = Nothing
            _AcaoServicoNaoAcompanhado_va_W = Nothing
            _AcaoDescartarPredecessorasServ_va_W = Nothing
            _AcaoPedidosEmCotacao_va_W = Nothing
            _AcaoEstoqueNaoAplicado_va_W = Nothing
            _AcaoPgtoAcompEntrega_va_W = Nothing
            _AcaoSolicitacaoReplan_va_W = Nothing
            _AcaoSaldoSI_va_W = Nothing
            _AcaoLiberarPlan_va_W = Nothing
            _TipoFechamento_va_W = Nothing
            _MesReferencia_va_W = Nothing
            _PeriodoTransfSaldoSI_va_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives the conditions. TearOffWhereParameter reaches it
        ''' through _clause.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Creates and registers a new condition on every property read; nothing here is
        ''' cached.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' If Where.Num_va was read first, a read here adds a second Num_va condition beside
            ''' the cached one; it does not replace it.
            ''' </summary>
            Public ReadOnly Property Num_va() As WhereParameter
                Get
                    ' Every condition starts with the Equal operand, with the column name and
                    ' a parameter of the column's SQL type.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_va, Parameters.Num_va, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading a TearOff
                    ' property adds a condition to the query. It is also tied to this table
                    ' through QuerySource.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Empresa_va() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_va, Parameters.Empresa_va, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Obra_va() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_va, Parameters.Obra_va, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodGrupoObr_va() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodGrupoObr_va, Parameters.CodGrupoObr_va, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property AcaoPgtoSemQ_v() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AcaoPgtoSemQ_v, Parameters.AcaoPgtoSemQ_v, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property AcaoServicoNaoAcompanhado_va() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AcaoServicoNaoAcompanhado_va, Parameters.AcaoServicoNaoAcompanhado_va, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property AcaoDescartarPredecessorasServ_va() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AcaoDescartarPredecessorasServ_va, Parameters.AcaoDescartarPredecessorasServ_va, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property AcaoPedidosEmCotacao_va() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AcaoPedidosEmCotacao_va, Parameters.AcaoPedidosEmCotacao_va, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property AcaoEstoqueNaoAplicado_va() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AcaoEstoqueNaoAplicado_va, Parameters.AcaoEstoqueNaoAplicado_va, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property AcaoPgtoAcompEntrega_va() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AcaoPgtoAcompEntrega_va, Parameters.AcaoPgtoAcompEntrega_va, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property AcaoSolicitacaoReplan_va() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AcaoSolicitacaoReplan_va, Parameters.AcaoSolicitacaoReplan_va, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property AcaoSaldoSI_va() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AcaoSaldoSI_va, Parameters.AcaoSaldoSI_va, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property AcaoLiberarPlan_va() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AcaoLiberarPlan_va, Parameters.AcaoLiberarPlan_va, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property TipoFechamento_va() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoFechamento_va, Parameters.TipoFechamento_va, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property MesReferencia_va() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MesReferencia_va, Parameters.MesReferencia_va, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property PeriodoTransfSaldoSI_va() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PeriodoTransfSaldoSI_va, Parameters.PeriodoTransfSaldoSI_va, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Back-reference set by the constructor. Its private _entity field can be reached
            ''' because this class is nested inside WhereClause.
            ''' </summary>
            Private _clause as WhereClause
        End Class

    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' The clause is created on first use and kept, like Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Created on first read with Me as its entity. AggregateClauseReset on it clears both
            ' its cache and the Query's aggregate list.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Aggregate is first read, then kept for the life of the entity.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Same caching as WhereClause: the plain properties return one parameter per column, while
    ''' TearOff adds a new one on every read. Aggregate parameters are added without the table
    ''' name, unlike where conditions.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

        ''' <summary>
        ''' Keeps the entity so the tear-off can reach its Query. QuerySource is not used on this
        ''' path.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffAggregateParameter
        ''' <summary>
        ''' Built once for each clause, like WhereClause.TearOff, and holds only the back-reference.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' The first read registers a Num_va aggregate through TearOff. Later reads return the same
        ''' object and add nothing.
        ''' </summary>
        Public ReadOnly Property Num_va() As AggregateParameter
            Get
                If _Num_va_W Is Nothing Then
                    _Num_va_W = TearOff.Num_va
                End If
                Return _Num_va_W
            End Get
        End Property
        Public ReadOnly Property Empresa_va() As AggregateParameter
            Get
                If _Empresa_va_W Is Nothing Then
                    _Empresa_va_W = TearOff.Empresa_va
                End If
                Return _Empresa_va_W
            End Get
        End Property
        Public ReadOnly Property Obra_va() As AggregateParameter
            Get
                If _Obra_va_W Is Nothing Then
                    _Obra_va_W = TearOff.Obra_va
                End If
                Return _Obra_va_W
            End Get
        End Property
        Public ReadOnly Property CodGrupoObr_va() As AggregateParameter
            Get
                If _CodGrupoObr_va_W Is Nothing Then
                    _CodGrupoObr_va_W = TearOff.CodGrupoObr_va
                End If
                Return _CodGrupoObr_va_W
            End Get
        End Property
        Public ReadOnly Property AcaoPgtoSemQ_v() As AggregateParameter
            Get
                If _AcaoPgtoSemQ_v_W Is Nothing Then
                    _AcaoPgtoSemQ_v_W = TearOff.AcaoPgtoSemQ_v
                End If
                Return _AcaoPgtoSemQ_v_W
            End Get
        End Property
        Public ReadOnly Property AcaoServicoNaoAcompanhado_va() As AggregateParameter
            Get
                If _AcaoServicoNaoAcompanhado_va_W Is Nothing Then
                    _AcaoServicoNaoAcompanhado_va_W = TearOff.AcaoServicoNaoAcompanhado_va
                End If
                Return _AcaoServicoNaoAcompanhado_va_W
            End Get
        End Property
        Public ReadOnly Property AcaoDescartarPredecessorasServ_va() As AggregateParameter
            Get
                If _AcaoDescartarPredecessorasServ_va_W Is Nothing Then
                    _AcaoDescartarPredecessorasServ_va_W = TearOff.AcaoDescartarPredecessorasServ_va
                End If
                Return _AcaoDescartarPredecessorasServ_va_W
            End Get
        End Property
        Public ReadOnly Property AcaoPedidosEmCotacao_va() As AggregateParameter
            Get
                If _AcaoPedidosEmCotacao_va_W Is Nothing Then
                    _AcaoPedidosEmCotacao_va_W = TearOff.AcaoPedidosEmCotacao_va
                End If
                Return _AcaoPedidosEmCotacao_va_W
            End Get
        End Property
        Public ReadOnly Property AcaoEstoqueNaoAplicado_va() As AggregateParameter
            Get
                If _AcaoEstoqueNaoAplicado_va_W Is Nothing Then
                    _AcaoEstoqueNaoAplicado_va_W = TearOff.AcaoEstoqueNaoAplicado_va
                End If
                Return _AcaoEstoqueNaoAplicado_va_W
            End Get
        End Property
        Public ReadOnly Property AcaoPgtoAcompEntrega_va() As AggregateParameter
            Get
                If _AcaoPgtoAcompEntrega_va_W Is Nothing Then
                    _AcaoPgtoAcompEntrega_va_W = TearOff.AcaoPgtoAcompEntrega_va
                End If
                Return _AcaoPgtoAcompEntrega_va_W
            End Get
        End Property
        Public ReadOnly Property AcaoSolicitacaoReplan_va() As AggregateParameter
            Get
                If _AcaoSolicitacaoReplan_va_W Is Nothing Then
                    _AcaoSolicitacaoReplan_va_W = TearOff.AcaoSolicitacaoReplan_va
                End If
                Return _AcaoSolicitacaoReplan_va_W
            End Get
        End Property
        Public ReadOnly Property AcaoSaldoSI_va() As AggregateParameter
            Get
                If _AcaoSaldoSI_va_W Is Nothing Then
                    _AcaoSaldoSI_va_W = TearOff.AcaoSaldoSI_va
                End If
                Return _AcaoSaldoSI_va_W
            End Get
        End Property
        Public ReadOnly Property AcaoLiberarPlan_va() As AggregateParameter
            Get
                If _AcaoLiberarPlan_va_W Is Nothing Then
                    _AcaoLiberarPlan_va_W = TearOff.AcaoLiberarPlan_va
                End If
                Return _AcaoLiberarPlan_va_W
            End Get
        End Property
        Public ReadOnly Property TipoFechamento_va() As AggregateParameter
            Get
                If _TipoFechamento_va_W Is Nothing Then
                    _TipoFechamento_va_W = TearOff.TipoFechamento_va
                End If
                Return _TipoFechamento_va_W
            End Get
        End Property
        Public ReadOnly Property MesReferencia_va() As AggregateParameter
            Get
                If _MesReferencia_va_W Is Nothing Then
                    _MesReferencia_va_W = TearOff.MesReferencia_va
                End If
                Return _MesReferencia_va_W
            End Get
        End Property
        ''' <summary>
        ''' Last cached aggregate property. A new column needs a property, a cache field, a line in
        ''' AggregateClauseReset and a TearOff property.
        ''' </summary>
        Public ReadOnly Property PeriodoTransfSaldoSI_va() As AggregateParameter
            Get
                If _PeriodoTransfSaldoSI_va_W Is Nothing Then
                    _PeriodoTransfSaldoSI_va_W = TearOff.PeriodoTransfSaldoSI_va
                End If
                Return _PeriodoTransfSaldoSI_va_W
            End Get
        End Property

        ''' <summary>
        ''' One cache per column, Nothing until first read and after AggregateClauseReset.
        ''' </summary>
        Private _Num_va_W As AggregateParameter = Nothing
        Private _Empresa_va_W As AggregateParameter = Nothing
        Private _Obra_va_W As AggregateParameter = Nothing
        Private _CodGrupoObr_va_W As AggregateParameter = Nothing
        Private _AcaoPgtoSemQ_v_W As AggregateParameter = Nothing
        Private _AcaoServicoNaoAcompanhado_va_W As AggregateParameter = Nothing
        Private _AcaoDescartarPredecessorasServ_va_W As AggregateParameter = Nothing
        Private _AcaoPedidosEmCotacao_va_W As AggregateParameter = Nothing
        Private _AcaoEstoqueNaoAplicado_va_W As AggregateParameter = Nothing
        Private _AcaoPgtoAcompEntrega_va_W As AggregateParameter = Nothing
        Private _AcaoSolicitacaoReplan_va_W As AggregateParameter = Nothing
        Private _AcaoSaldoSI_va_W As AggregateParameter = Nothing
        Private _AcaoLiberarPlan_va_W As AggregateParameter = Nothing
        Private _TipoFechamento_va_W As AggregateParameter = Nothing
        Private _MesReferencia_va_W As AggregateParameter = Nothing
        Private _PeriodoTransfSaldoSI_va_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Resets both the cache and the Query's aggregate list, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Every cache is cleared before Query.FlushAggregateParameters runs, so after the
            ' reset the Query's list and all caches are empty together.
            _Num_va_W = Nothing
            _Empresa_va_W = Nothing
            _Obra_va_W = Nothing
            _CodGrupoObr_va_W = Nothing
            _AcaoPgtoSemQ_v_W = Nothing
            _AcaoServicoNaoAcompanhado_va_W = Nothing
            _AcaoDescartarPredecessorasServ_va_W = Nothing
            _AcaoPedidosEmCotacao_va_W = Nothing
            _AcaoEstoqueNaoAplicado_va_W = Nothing
            _AcaoPgtoAcompEntrega_va_W = Nothing
            _AcaoSolicitacaoReplan_va_W = Nothing
            _AcaoSaldoSI_va_W = Nothing
            _AcaoLiberarPlan_va_W = Nothing
            _TipoFechamento_va_W = Nothing
            _MesReferencia_va_W = Nothing
            _PeriodoTransfSaldoSI_va_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity

        ''' <summary>
        ''' Creates and registers a new aggregate parameter on every property read.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Unlike a where condition, no operand is given: the AggregateParameter is built only
            ''' from the column name and its typed parameter.
            ''' </summary>
            Public ReadOnly Property Num_va() As AggregateParameter
                Get
                    ' Reading the property is enough to add the column to the aggregate list.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_va, Parameters.Num_va)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Empresa_va() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_va, Parameters.Empresa_va)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Obra_va() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_va, Parameters.Obra_va)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodGrupoObr_va() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodGrupoObr_va, Parameters.CodGrupoObr_va)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property AcaoPgtoSemQ_v() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AcaoPgtoSemQ_v, Parameters.AcaoPgtoSemQ_v)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property AcaoServicoNaoAcompanhado_va() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AcaoServicoNaoAcompanhado_va, Parameters.AcaoServicoNaoAcompanhado_va)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property AcaoDescartarPredecessorasServ_va() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AcaoDescartarPredecessorasServ_va, Parameters.AcaoDescartarPredecessorasServ_va)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property AcaoPedidosEmCotacao_va() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AcaoPedidosEmCotacao_va, Parameters.AcaoPedidosEmCotacao_va)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property AcaoEstoqueNaoAplicado_va() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AcaoEstoqueNaoAplicado_va, Parameters.AcaoEstoqueNaoAplicado_va)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property AcaoPgtoAcompEntrega_va() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AcaoPgtoAcompEntrega_va, Parameters.AcaoPgtoAcompEntrega_va)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property AcaoSolicitacaoReplan_va() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AcaoSolicitacaoReplan_va, Parameters.AcaoSolicitacaoReplan_va)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property AcaoSaldoSI_va() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AcaoSaldoSI_va, Parameters.AcaoSaldoSI_va)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property AcaoLiberarPlan_va() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AcaoLiberarPlan_va, Parameters.AcaoLiberarPlan_va)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property TipoFechamento_va() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoFechamento_va, Parameters.TipoFechamento_va)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property MesReferencia_va() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesReferencia_va, Parameters.MesReferencia_va)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property PeriodoTransfSaldoSI_va() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PeriodoTransfSaldoSI_va, Parameters.PeriodoTransfSaldoSI_va)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back-reference set by the constructor. Its private _entity is reachable because this
            ''' class is nested in AggregateClause.
            ''' </summary>
            Private _clause as AggregateClause
        End Class

    End Class

#End Region	

    ''' <summary>
    ''' Builds the INSERT for every column except Num_va, followed by a SELECT that hands the
    ''' new identity back through the key parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' A new command on each call, so parameters from an earlier insert never remain on it.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        ' The column and value builders grow together, one entry each per inserted parameter. With
        ' the sixteen parameters from CreateParameters, Num_va is skipped and both get fifteen
        ' entries, from [Empresa_va] to [PeriodoTransfSaldoSI_va].
        Dim strColumns As Text.StringBuilder = New Text.StringBuilder()
        Dim strValues As Text.StringBuilder = New Text.StringBuilder()

        ' adCmdText makes ADO treat CommandText as a statement, not as a table or procedure name.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText


        'Cria os par?metros do Command
        Me.CreateParameters(cmd)

        ' The parameter name without its "@" becomes the column name, so each parameter must
        ' be named after its column with "@" in front. For example, "@Obra_va" yields
        ' "[Obra_va]". Renaming only one side breaks the insert.
        For Each param As UAUADODB.Parameter In cmd.Parameters

            'A coluna chave n?o ? inserida porque ? uma coluna autom?tica.
            If param.Name <> Parameters.Num_va.Name Then

                ' For "@Empresa_va" these three appends add "[Empresa_va]," to the column list.
                strColumns.Append("[")
                strColumns.Append(param.Name.Replace("@", ""))
                strColumns.Append("],")

                ' One positional marker per inserted column. After the loop the list holds "?,"
                ' fifteen times, and its trailing comma is dropped later.
                strValues.Append("?,")

            End If

        Next

        Dim pkParam As UAUADODB.Parameter = New UAUADODB.ParameterClass()

        ' The lookup uses the name of a freshly read Num_va parameter, "@Num_va". The name
        ' built in Parameters and the one appended in CreateParameters must therefore agree.
        pkParam = cmd.Parameters(Parameters.Num_va.Name)
        ' Output direction makes the key parameter receive the value selected after the
        ' insert, instead of sending the entity's own Num_va to the server.
        pkParam.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' The statement has one "?" for each inserted column and one last "?" for the key. ADO
        ' binds "?" markers by position, so values bind in the order CreateParameters appended
        ' them. Num_va was appended last, so it lands on the "?" after SELECT. ToString(0,
        ' Length - 1) drops the trailing comma: "[Empresa_va],[Obra_va]," becomes
        ' "[Empresa_va],[Obra_va]", and "?,?," becomes "?,?". SCOPE_IDENTITY() returns the
        ' identity value created in this scope, so an insert made by a trigger on another
        ' table does not replace it.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, strColumns.ToString(0, strColumns.Length - 1), strValues.ToString(0, strValues.Length - 1), "?"})

        ' The command leaves here with names, types, sizes and the key's output direction. No
        ' parameter values are set in this method.
        Return cmd

    End Function


    ''' <summary>
    ''' Uses the same parameters in the same order as the insert, Num_va included. The statement
    ''' text comes from GetSQLUpdate, which is given that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        ' Built new on each call, like the insert command.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        'Cria os par?metros do Command
        Me.CreateParameters(cmd)

        ' GetSQLUpdate receives all sixteen parameters in CreateParameters order, with Num_va
        ' last, so any markers it writes are bound against that order.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function


    ''' <summary>
    ''' The delete command carries only the Num_va parameter. Only the key of the current row
    ''' decides which row is removed; every other column is ignored.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strColumns As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        ' Text command, as in the insert and update.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        'Para criar o Delete s? ser? necess?rio o par?metro com a chave prim?ria.
        cmd.Parameters.Append(_VoltaAutomatico.Parameters.Num_va)

        ' As in LoadByPrimaryKey, the text from CriaDeclaracaoParametros comes first and the
        ' statement is appended after it.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The row to delete is chosen solely by the condition from GetWherePrimaryKey.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        ' The delete carries one parameter, appended from a new read of Parameters.Num_va, and its
        ' text holds the declaration part followed by the DELETE.
        Return cmd

    End Function

    ''' <summary>
    ''' Appends every column parameter to cmd in one fixed order, shared by the insert and
    ''' update commands. Each Parameters property is read anew here, so each command gets the
    ''' objects returned by these calls.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' Appended first, so its value binds to the first ? of the insert, whose column list also
        ' starts with [Empresa_va].
        cmd.Parameters.Append(_VoltaAutomatico.Parameters.Empresa_va)
        cmd.Parameters.Append(_VoltaAutomatico.Parameters.Obra_va)
        cmd.Parameters.Append(_VoltaAutomatico.Parameters.CodGrupoObr_va)
        cmd.Parameters.Append(_VoltaAutomatico.Parameters.AcaoPgtoSemQ_v)
        cmd.Parameters.Append(_VoltaAutomatico.Parameters.AcaoServicoNaoAcompanhado_va)
        cmd.Parameters.Append(_VoltaAutomatico.Parameters.AcaoDescartarPredecessorasServ_va)
        cmd.Parameters.Append(_VoltaAutomatico.Parameters.AcaoPedidosEmCotacao_va)
        cmd.Parameters.Append(_VoltaAutomatico.Parameters.AcaoEstoqueNaoAplicado_va)
        cmd.Parameters.Append(_VoltaAutomatico.Parameters.AcaoPgtoAcompEntrega_va)
        cmd.Parameters.Append(_VoltaAutomatico.Parameters.AcaoSolicitacaoReplan_va)
        cmd.Parameters.Append(_VoltaAutomatico.Parameters.AcaoSaldoSI_va)
        cmd.Parameters.Append(_VoltaAutomatico.Parameters.AcaoLiberarPlan_va)
        cmd.Parameters.Append(_VoltaAutomatico.Parameters.TipoFechamento_va)
        ' Its ? in the insert sits between PeriodoTransfSaldoSI_va's and the key's, matching this
        ' place in the list.
        cmd.Parameters.Append(_VoltaAutomatico.Parameters.MesReferencia_va)
        cmd.Parameters.Append(_VoltaAutomatico.Parameters.PeriodoTransfSaldoSI_va)
        ' Num_va has to stay the last parameter. The insert text puts its "?" after every
        ' column marker, while the loop in GetInsertCommand skips it by name, not by position.
        ' A new column's parameter goes above this line.
        cmd.Parameters.Append(_VoltaAutomatico.Parameters.Num_va)
    End Sub

    ''' <summary>
    ''' Num_va is the only key column. Key lookups, the update and the delete all go by it
    ''' alone.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' Returns a new one-element array on each call, so a caller that changes the array cannot
        ' alter later results.
        Return New String() {"Num_va"}

    End Function

    ''' <summary>
    ''' Num_va is also the identity column, which is why the insert leaves it out of the column
    ''' list and reads it back afterwards.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String

        ' Same text as ColumnNames.Num_va and the literal in GetPrimaryKeyFields. All three must
        ' name the table's identity column.
        Return "Num_va"

    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index. An
    ''' Index at or beyond RowCount steps RowCount - 1 times from the first row. Zero or a
    ''' negative Index stays on the first row.
    ''' </summary>
    Public Overloads Sub Item(ByVal Index As Integer)

        ' Example: RowCount 5 and Index 7 lead to Rewind, then four MoveNext calls as i goes from
        ' 0 to 3, which leaves the cursor on the fifth and last row. RowCount 0 with Index 0 also
        ' lands here, and the loop from 0 to -2 makes no move.
        If Index >= RowCount Then
            Rewind()
            ' RowCount is read once when the loop starts, so this branch steps exactly one
            ' time fewer than there are rows.
            For i As Integer = 0 To RowCount - 2
                MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Any Index of zero or below is treated as the first row. A negative value raises
            ' no error.
            Rewind()

        Else
            ' Index values from 1 to RowCount - 1 land here. For Index 1 the loop runs once, so a
            ' single MoveNext goes from the first row to the second.
            Rewind()
            Dim l As Integer = Index - 1
            Dim m As Integer = 0

            ' The loop runs Index times. For Index 3, m takes 0, 1 and 2, so MoveNext is
            ' called three times and the cursor rests on the fourth row, the one at zero-based
            ' position 3.
            Do While m <= l
                MoveNext()
                m = m + 1
            Loop

        End If


    End Sub


#Region "Join Clauses"
    ''' <summary>
    ''' Wraps one JoinParameter held in Joins. Conditions are stored in JoinConditions keyed by
    ''' column text, so asking again for the same column returns the stored condition instead of
    ''' adding another.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

        ''' <summary>
        ''' Receives a JoinParameter that JoinsProxy.Item has already found in the list. The clause
        ''' never adds entries to that list itself.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Every member here reads or changes this one JoinParameter, so two JoinClause objects
        ''' built on the same entry work on the same conditions.
        ''' </summary>
        Private _joinparameter As JoinParameter

        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' One TearOffJoinParameter per JoinClause, built over the same JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are added to the joined table's list; ClearResultColumn empties it
        ''' again.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only derived clauses can drop all conditions of this join at once.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary is cleared first and the caches after it, so no cached JoinCondition
            ' outlives its entry in JoinConditions. _tearOff is kept because it holds no
            ' conditions.
            _joinparameter.JoinConditions.Clear()
            _Num_va_J = Nothing
            _Empresa_va_J = Nothing
            _Obra_va_J = Nothing
            _CodGrupoObr_va_J = Nothing
            _AcaoPgtoSemQ_v_J = Nothing
            _AcaoServicoNaoAcompanhado_va_J = Nothing
            _AcaoDescartarPredecessorasServ_va_J = Nothing
            _AcaoPedidosEmCotacao_va_J = Nothing
            _AcaoEstoqueNaoAplicado_va_J = Nothing
            _AcaoPgtoAcompEntrega_va_J = Nothing
            _AcaoSolicitacaoReplan_va_J = Nothing
            _AcaoSaldoSI_va_J = Nothing
            _AcaoLiberarPlan_va_J = Nothing
            _TipoFechamento_va_J = Nothing
            _MesReferencia_va_J = Nothing
            _PeriodoTransfSaldoSI_va_J = Nothing
        End Sub

        ''' <summary>
        ''' With FromJoinClause Nothing and Parameters.Obra_va, the key is "Obra_va". With a clause
        ''' whose JoinedAlias is "A", it is "[A].[Obra_va]". When the key already exists, the stored
        ''' condition is returned and the Operand passed in is not applied to it.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim FromColumnName As String

            If FromJoinClause Is Nothing Then
                ' Removing "@" turns the parameter name back into the column text, the same rule
                ' the insert uses for its column list.
                FromColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' The alias comes from the other clause's JoinParameter, and the alias and the
                ' column are each wrapped in square brackets.
                FromColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim join As JoinCondition

            ' The same column reached through two aliased clauses gives two keys, such as
            ' "[A].[Obra_va]" and "[B].[Obra_va]", and so two separate conditions.
            If _joinparameter.JoinConditions.ContainsKey(FromColumnName) Then
                join = _joinparameter.JoinConditions(FromColumnName)
            Else

                ' A new condition gets the Operand given, Equal by default, and Nothing as its
                ' last argument, where the TearOff properties pass "VoltaAutomatico".
                join = New JoinCondition(FromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)

                _joinparameter.AddJoinCondition(join)
            End If

            Return join

        End Function

        ''' <summary>
        ''' Cached per JoinClause. JoinsProxy builds a new JoinClause on every lookup, so this
        ''' cache lasts only while the caller keeps that wrapper. The ContainsKey check in
        ''' TearOff still prevents duplicates across wrappers.
        ''' </summary>
        Public ReadOnly Property Num_va() As JoinCondition
            Get
                ' The first read goes through TearOff, which reuses any Num_va condition already
                ' in JoinConditions, so the cache and the dictionary refer to the same object.
                If _Num_va_J Is Nothing Then
                    _Num_va_J = TearOff.Num_va
                End If
                Return _Num_va_J
            End Get
        End Property
        Public ReadOnly Property Empresa_va() As JoinCondition
            Get
                If _Empresa_va_J Is Nothing Then
                    _Empresa_va_J = TearOff.Empresa_va
                End If
                Return _Empresa_va_J
            End Get
        End Property
        Public ReadOnly Property Obra_va() As JoinCondition
            Get
                If _Obra_va_J Is Nothing Then
                    _Obra_va_J = TearOff.Obra_va
                End If
                Return _Obra_va_J
            End Get
        End Property
        Public ReadOnly Property CodGrupoObr_va() As JoinCondition
            Get
                If _CodGrupoObr_va_J Is Nothing Then
                    _CodGrupoObr_va_J = TearOff.CodGrupoObr_va
                End If
                Return _CodGrupoObr_va_J
            End Get
        End Property
        Public ReadOnly Property AcaoPgtoSemQ_v() As JoinCondition
            Get
                If _AcaoPgtoSemQ_v_J Is Nothing Then
                    _AcaoPgtoSemQ_v_J = TearOff.AcaoPgtoSemQ_v
                End If
                Return _AcaoPgtoSemQ_v_J
            End Get
        End Property
        Public ReadOnly Property AcaoServicoNaoAcompanhado_va() As JoinCondition
            Get
                If _AcaoServicoNaoAcompanhado_va_J Is Nothing Then
                    _AcaoServicoNaoAcompanhado_va_J = TearOff.AcaoServicoNaoAcompanhado_va
                End If
                Return _AcaoServicoNaoAcompanhado_va_J
            End Get
        End Property
        Public ReadOnly Property AcaoDescartarPredecessorasServ_va() As JoinCondition
            Get
                If _AcaoDescartarPredecessorasServ_va_J Is Nothing Then
                    _AcaoDescartarPredecessorasServ_va_J = TearOff.AcaoDescartarPredecessorasServ_va
                End If
                Return _AcaoDescartarPredecessorasServ_va_J
            End Get
        End Property
        Public ReadOnly Property AcaoPedidosEmCotacao_va() As JoinCondition
            Get
                If _AcaoPedidosEmCotacao_va_J Is Nothing Then
                    _AcaoPedidosEmCotacao_va_J = TearOff.AcaoPedidosEmCotacao_va
                End If
                Return _AcaoPedidosEmCotacao_va_J
            End Get
        End Property
        Public ReadOnly Property AcaoEstoqueNaoAplicado_va() As JoinCondition
            Get
                If _AcaoEstoqueNaoAplicado_va_J Is Nothing Then
                    _AcaoEstoqueNaoAplicado_va_J = TearOff.AcaoEstoqueNaoAplicado_va
                End If
                Return _AcaoEstoqueNaoAplicado_va_J
            End Get
        End Property
        Public ReadOnly Property AcaoPgtoAcompEntrega_va() As JoinCondition
            Get
                If _AcaoPgtoAcompEntrega_va_J Is Nothing Then
                    _AcaoPgtoAcompEntrega_va_J = TearOff.AcaoPgtoAcompEntrega_va
                End If
                Return _AcaoPgtoAcompEntrega_va_J
            End Get
        End Property
        Public ReadOnly Property AcaoSolicitacaoReplan_va() As JoinCondition
            Get
                If _AcaoSolicitacaoReplan_va_J Is Nothing Then
                    _AcaoSolicitacaoReplan_va_J = TearOff.AcaoSolicitacaoReplan_va
                End If
                Return _AcaoSolicitacaoReplan_va_J
            End Get
        End Property
        Public ReadOnly Property AcaoSaldoSI_va() As JoinCondition
            Get
                If _AcaoSaldoSI_va_J Is Nothing Then
                    _AcaoSaldoSI_va_J = TearOff.AcaoSaldoSI_va
                End If
                Return _AcaoSaldoSI_va_J
            End Get
        End Property
        Public ReadOnly Property AcaoLiberarPlan_va() As JoinCondition
            Get
                If _AcaoLiberarPlan_va_J Is Nothing Then
                    _AcaoLiberarPlan_va_J = TearOff.AcaoLiberarPlan_va
                End If
                Return _AcaoLiberarPlan_va_J
            End Get
        End Property
        Public ReadOnly Property TipoFechamento_va() As JoinCondition
            Get
                If _TipoFechamento_va_J Is Nothing Then
                    _TipoFechamento_va_J = TearOff.TipoFechamento_va
                End If
                Return _TipoFechamento_va_J
            End Get
        End Property
        Public ReadOnly Property MesReferencia_va() As JoinCondition
            Get
                If _MesReferencia_va_J Is Nothing Then
                    _MesReferencia_va_J = TearOff.MesReferencia_va
                End If
                Return _MesReferencia_va_J
            End Get
        End Property
        ''' <summary>
        ''' Last cached join property. A new column needs a property here, a cache field, a line in
        ''' ClearJoinConditions and a TearOffJoinParameter property.
        ''' </summary>
        Public ReadOnly Property PeriodoTransfSaldoSI_va() As JoinCondition
            Get
                If _PeriodoTransfSaldoSI_va_J Is Nothing Then
                    _PeriodoTransfSaldoSI_va_J = TearOff.PeriodoTransfSaldoSI_va
                End If
                Return _PeriodoTransfSaldoSI_va_J
            End Get
        End Property

        ''' <summary>
        ''' Per-wrapper caches, cleared only by ClearJoinConditions or by dropping the JoinClause.
        ''' </summary>
        Private _Num_va_J As JoinCondition = Nothing
        Private _Empresa_va_J As JoinCondition = Nothing
        Private _Obra_va_J As JoinCondition = Nothing
        Private _CodGrupoObr_va_J As JoinCondition = Nothing
        Private _AcaoPgtoSemQ_v_J As JoinCondition = Nothing
        Private _AcaoServicoNaoAcompanhado_va_J As JoinCondition = Nothing
        Private _AcaoDescartarPredecessorasServ_va_J As JoinCondition = Nothing
        Private _AcaoPedidosEmCotacao_va_J As JoinCondition = Nothing
        Private _AcaoEstoqueNaoAplicado_va_J As JoinCondition = Nothing
        Private _AcaoPgtoAcompEntrega_va_J As JoinCondition = Nothing
        Private _AcaoSolicitacaoReplan_va_J As JoinCondition = Nothing
        Private _AcaoSaldoSI_va_J As JoinCondition = Nothing
        Private _AcaoLiberarPlan_va_J As JoinCondition = Nothing
        Private _TipoFechamento_va_J As JoinCondition = Nothing
        Private _MesReferencia_va_J As JoinCondition = Nothing
        Private _PeriodoTransfSaldoSI_va_J As JoinCondition = Nothing

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these properties look up the column first.
        ''' Repeated reads never add a second condition for the same column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

            ''' <summary>
            ''' Holds the JoinParameter itself, not the JoinClause, so the list it checks is the one
            ''' inside that JoinParameter.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Looks up the plain column text and never an aliased "[alias].[column]" key. It
            ''' therefore finds conditions made by AddJoinCondition only when FromJoinClause was
            ''' Nothing.
            ''' </summary>
            Public ReadOnly Property Num_va() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_va) Then
                        where = Me._clause.JoinConditions(ColumnNames.Num_va)
                    Else
                        ' A new condition gets the Equal operand and "VoltaAutomatico" as its
                        ' last argument. It is stored under the plain column name that the
                        ' ContainsKey check above uses.
                        where = New JoinCondition(ColumnNames.Num_va, Parameters.Num_va, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaAutomatico")

                        ' Added to the JoinParameter, which also holds the conditions that
                        ' AddJoinCondition and the other tear-off properties put there.
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_va() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_va) Then
                        where = Me._clause.JoinConditions(ColumnNames.Empresa_va)
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_va, Parameters.Empresa_va, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaAutomatico")

                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_va() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_va) Then
                        where = Me._clause.JoinConditions(ColumnNames.Obra_va)
                    Else
                        where = New JoinCondition(ColumnNames.Obra_va, Parameters.Obra_va, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaAutomatico")

                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodGrupoObr_va() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodGrupoObr_va) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodGrupoObr_va)
                    Else
                        where = New JoinCondition(ColumnNames.CodGrupoObr_va, Parameters.CodGrupoObr_va, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaAutomatico")

                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property AcaoPgtoSemQ_v() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AcaoPgtoSemQ_v) Then
                        where = Me._clause.JoinConditions(ColumnNames.AcaoPgtoSemQ_v)
                    Else
                        where = New JoinCondition(ColumnNames.AcaoPgtoSemQ_v, Parameters.AcaoPgtoSemQ_v, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaAutomatico")

                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property AcaoServicoNaoAcompanhado_va() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AcaoServicoNaoAcompanhado_va) Then
                        where = Me._clause.JoinConditions(ColumnNames.AcaoServicoNaoAcompanhado_va)
                    Else
                        where = New JoinCondition(ColumnNames.AcaoServicoNaoAcompanhado_va, Parameters.AcaoServicoNaoAcompanhado_va, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaAutomatico")

                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property AcaoDescartarPredecessorasServ_va() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AcaoDescartarPredecessorasServ_va) Then
                        where = Me._clause.JoinConditions(ColumnNames.AcaoDescartarPredecessorasServ_va)
                    Else
                        where = New JoinCondition(ColumnNames.AcaoDescartarPredecessorasServ_va, Parameters.AcaoDescartarPredecessorasServ_va, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaAutomatico")

                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property AcaoPedidosEmCotacao_va() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AcaoPedidosEmCotacao_va) Then
                        where = Me._clause.JoinConditions(ColumnNames.AcaoPedidosEmCotacao_va)
                    Else
                        where = New JoinCondition(ColumnNames.AcaoPedidosEmCotacao_va, Parameters.AcaoPedidosEmCotacao_va, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaAutomatico")

                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property AcaoEstoqueNaoAplicado_va() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AcaoEstoqueNaoAplicado_va) Then
                        where = Me._clause.JoinConditions(ColumnNames.AcaoEstoqueNaoAplicado_va)
                    Else
                        where = New JoinCondition(ColumnNames.AcaoEstoqueNaoAplicado_va, Parameters.AcaoEstoqueNaoAplicado_va, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaAutomatico")

                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property AcaoPgtoAcompEntrega_va() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AcaoPgtoAcompEntrega_va) Then
                        where = Me._clause.JoinConditions(ColumnNames.AcaoPgtoAcompEntrega_va)
                    Else
                        where = New JoinCondition(ColumnNames.AcaoPgtoAcompEntrega_va, Parameters.AcaoPgtoAcompEntrega_va, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaAutomatico")

                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property AcaoSolicitacaoReplan_va() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AcaoSolicitacaoReplan_va) Then
                        where = Me._clause.JoinConditions(ColumnNames.AcaoSolicitacaoReplan_va)
                    Else
                        where = New JoinCondition(ColumnNames.AcaoSolicitacaoReplan_va, Parameters.AcaoSolicitacaoReplan_va, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaAutomatico")

                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property AcaoSaldoSI_va() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AcaoSaldoSI_va) Then
                        where = Me._clause.JoinConditions(ColumnNames.AcaoSaldoSI_va)
                    Else
                        where = New JoinCondition(ColumnNames.AcaoSaldoSI_va, Parameters.AcaoSaldoSI_va, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaAutomatico")

                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property AcaoLiberarPlan_va() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AcaoLiberarPlan_va) Then
                        where = Me._clause.JoinConditions(ColumnNames.AcaoLiberarPlan_va)
                    Else
                        where = New JoinCondition(ColumnNames.AcaoLiberarPlan_va, Parameters.AcaoLiberarPlan_va, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaAutomatico")

                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoFechamento_va() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoFechamento_va) Then
                        where = Me._clause.JoinConditions(ColumnNames.TipoFechamento_va)
                    Else
                        where = New JoinCondition(ColumnNames.TipoFechamento_va, Parameters.TipoFechamento_va, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaAutomatico")

                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property MesReferencia_va() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.MesReferencia_va) Then
                        where = Me._clause.JoinConditions(ColumnNames.MesReferencia_va)
                    Else
                        where = New JoinCondition(ColumnNames.MesReferencia_va, Parameters.MesReferencia_va, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaAutomatico")

                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last tear-off join property, built like the fifteen before it.
            ''' </summary>
            Public ReadOnly Property PeriodoTransfSaldoSI_va() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PeriodoTransfSaldoSI_va) Then
                        where = Me._clause.JoinConditions(ColumnNames.PeriodoTransfSaldoSI_va)
                    Else
                        where = New JoinCondition(ColumnNames.PeriodoTransfSaldoSI_va, Parameters.PeriodoTransfSaldoSI_va, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaAutomatico")

                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter passed to the constructor. Every property here reads its
            ''' JoinConditions.
            ''' </summary>
            Private _clause as JoinParameter
        End Class

    End Class

    ''' <summary>
    ''' Nothing until Joins is first read. After that it is the same list that Query received
    ''' through SetJoins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The list is created once and handed to Query through SetJoins on the first read. Later
    ''' reads return the same list, so joins added through it stay on this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' SetJoins runs only when the list is first created. Later reads skip it, so Query is
            ' given the list once.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Adds to ListJoinsParameter a string indexer that returns JoinClause wrappers instead of the
    ''' stored JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list, so callers must check before
        ''' use. Each call wraps the stored JoinParameter in a new JoinClause.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so MyBase.Item is asked only for an alias already in
                ' the list.
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' A missing alias gives Nothing rather than an error, so Joins("X").Obra_va
                    ' throws a NullReferenceException when "X" was never added.
                    Return Nothing
                End If

            End Get
        End Property

    End Class

#End Region

End Class
