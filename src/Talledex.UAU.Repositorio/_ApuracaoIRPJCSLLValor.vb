' Maps one SQL Server table onto the row cursor of the SqlClientEntity base. Each of the
' twenty-two columns has an ADO Field slot, a typed property and a string property, all reached
' through GetField with the column name. Filters, aggregates and joins are built lazily and
' registered on the base Query. The insert, update and delete commands all draw their parameters
' from the Parameters factory. The insert and update share CreateParameters, whose order the
' insert's positional placeholders depend on. The info-object methods run validation before
' calling the base, and Delete also removes the matching loaded row.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Base entity for the ApuracaoIRPJCSLLValor table: one row of monthly values, keyed by the
''' identity column Num_aicv. It holds typed and string accessors per column. It also provides
''' builders for where filters, aggregates and ad-hoc joins, and the insert, update and delete
''' commands. Being MustInherit, it is used through a derived class.
''' </summary>
Public MustInherit Class _ApuracaoIRPJCSLLValor
    Inherits SqlClientEntity

        ''' <summary>
        ''' One Field slot per column, passed with the column name to GetField by every typed
        ''' property.
        ''' </summary>
        Private fields As MyFields = New MyFields()

        ''' <summary>
        ''' In a derived class this constructor runs before the derived constructor's own body. So a
        ''' derived class that sets QuerySource again replaces the table name used by every
        ''' statement here.
        ''' </summary>
        Public Sub New()
            ' QuerySource is the table name concatenated into every SQL statement of this class
            ' and the table under which where filters are registered. The join tear-off repeats
            ' the literal "ApuracaoIRPJCSLLValor", so a rename must change both.
            Me.QuerySource = "ApuracaoIRPJCSLLValor"
        End Sub

        ''' <summary>
        ''' Only forwards to the base. The overload taking an ApuracaoIRPJCSLLValorInfo below adds
        ''' validation and copies the values.
        ''' </summary>
        Public Overrides Sub AddNew()
            ' This path applies no validation and copies no values. Every column is left for the
            ' caller to set afterwards through the typed or s_ properties.
            MyBase.AddNew()
        End Sub

        ''' <summary>
        ''' Loads every row with no filter and no parameters. Unlike the other statements, the table
        ''' name is not bracketed here, so QuerySource must stay a plain identifier.
        ''' </summary>
        Public Function LoadAll() As Boolean

            ' Declared only because LoadFromSql takes a parameter list. No entry is ever added to
            ' it here.
            Dim paramList As ListDictionary = Nothing

            ' paramList is Nothing because the statement has no placeholders.
            Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, CommandTypeEnum.adCmdText)

        End Function

        ''' <summary>
        ''' The key travels only through paramList and the declarations built from it, so the number
        ''' is never concatenated into the SQL text. The result is the Boolean LoadFromSql returns,
        ''' passed back unchanged. The method is Overridable, so a derived class can replace the
        ''' whole lookup.
        ''' </summary>
        Public Overridable Function LoadByPrimaryKey(ByVal Num_aicv As Int32) As Boolean

            ' A ListDictionary keeps entries in the order they were added. So the declaration text
            ' and the binding both see the single key parameter first.
            Dim paramList As ListDictionary = New ListDictionary()
            Dim strWhere As String = ""
            ' Reading Parameters.Num_aicv calls CriaADODBAParameter again, and the resulting
            ' parameter is paired with the key value in paramList.
            paramList.Add(_ApuracaoIRPJCSLLValor.Parameters.Num_aicv, Num_aicv)

            ' The text returned for paramList comes first in the batch, and the SELECT is appended
            ' after it. So it must be produced before the query text.
            Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
            ' strWhere is still empty here, so this line adds only "WHERE ". The key condition
            ' from GetWherePrimaryKey is added in the LoadFromSql call below, after strWhere is
            ' filled.
            sql &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
            ' The delete command builds its WHERE from the same GetWherePrimaryKey call. So a load
            ' by key and a delete by key filter on the same condition text.
            strWhere = MyBase.GetWherePrimaryKey()

            ' adCmdText makes ADO send the string as literal SQL rather than treat it as a table
            ' or procedure name. That matters here because the text starts with parameter
            ' declarations, not with the SELECT.
            Return MyBase.LoadFromSql(sql & strWhere, paramList, CommandTypeEnum.adCmdText)

        End Function

        ''' <summary>
        ''' Static keeps one ApuracaoIRPJCSLLValorColumnNames per entity instance, created on first
        ''' call. Two threads racing here may each build one, which does no harm because every
        ''' property returns a constant string.
        ''' </summary>
        Public Function ColumnNamesCOM() As ApuracaoIRPJCSLLValorColumnNames
            Static cz As ApuracaoIRPJCSLLValorColumnNames
            ' The Nothing test makes construction lazy. An entity that never calls ColumnNamesCOM
            ' never allocates the names object.
            If cz Is Nothing Then
                cz = New ApuracaoIRPJCSLLValorColumnNames()
            End If
            Return cz
        End Function

    #Region "ColumnNames"
    ''' <summary>
    ''' Column names as compile-time constants for .NET callers. They are used by the null checks in
    ''' the s_ properties and by the where, aggregate and join builders. Each value must equal the
    ''' database column name exactly.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames

            ''' <summary>
            ''' The key column. GetPrimaryKeyFields, GetIdentityField and the join tear-off each
            ''' repeat "Num_aicv" as their own literal. So renaming the column means changing those
            ''' too, not only this constant.
            ''' </summary>
            Public Const Num_aicv As String = "Num_aicv"
            ''' <summary>
            ''' NumAic_aicv is the first non-key column in CreateParameters. So it is the first name
            ''' in the insert column list and binds to the first "?" of VALUES.
            ''' </summary>
            Public Const NumAic_aicv As String = "NumAic_aicv"
            ''' <summary>
            ''' The only Byte column. It is therefore the only one read and written through GetByte,
            ''' SetByte and their AsString forms rather than the Integer or Double helpers.
            ''' </summary>
            Public Const Mes_aicv As String = "Mes_aicv"
            ''' <summary>
            ''' The constant carries only the name. The Double type comes from the property and the
            ''' adDouble definition comes from Parameters, and those three places are kept in step
            ''' by hand.
            ''' </summary>
            Public Const ValRecOperacional_aicv As String = "ValRecOperacional_aicv"
            Public Const ValRecFinanceira_aicv As String = "ValRecFinanceira_aicv"
            ''' <summary>
            ''' Nothing in this class limits a percentage column to a range such as 0 to 1 or 0 to
            ''' 100. Any value a Double can hold passes through the property, the filters and the
            ''' commands.
            ''' </summary>
            Public Const PorcBaseIRPJ_aicv As String = "PorcBaseIRPJ_aicv"
            Public Const PorcBaseCSLL_aicv As String = "PorcBaseCSLL_aicv"
            Public Const ValOutrasReceitas_aicv As String = "ValOutrasReceitas_aicv"
            ''' <summary>
            ''' The base columns are plain stored values here. No property or command in this class
            ''' computes one from the revenue or percentage columns.
            ''' </summary>
            Public Const ValBaseIRPJ_aicv As String = "ValBaseIRPJ_aicv"
            Public Const ValBaseCSLL_aicv As String = "ValBaseCSLL_aicv"
            Public Const ValExclusao_aicv As String = "ValExclusao_aicv"
            Public Const ValEstorno_aicv As String = "ValEstorno_aicv"
            ''' <summary>
            ''' Accumulated and single-month columns are independent of each other. This class never
            ''' sums months to fill the accumulated ones.
            ''' </summary>
            Public Const ValRecOperacionalAcumulada_aicv As String = "ValRecOperacionalAcumulada_aicv"
            Public Const ValLimiteAcumulado_aicv As String = "ValLimiteAcumulado_aicv"
            Public Const ValRecOperacionalNormal_aicv As String = "ValRecOperacionalNormal_aicv"
            Public Const ValRecOperacionalExcedente_aicv As String = "ValRecOperacionalExcedente_aicv"
            Public Const PorcBaseIRPJExcedente_aicv As String = "PorcBaseIRPJExcedente_aicv"
            Public Const PorcBaseCSLLExcedente_aicv As String = "PorcBaseCSLLExcedente_aicv"
            Public Const ValBaseOperacionalNormalIRPJ_aicv As String = "ValBaseOperacionalNormalIRPJ_aicv"
            Public Const ValBaseOperacionalNormalCSLL_aicv As String = "ValBaseOperacionalNormalCSLL_aicv"
            Public Const ValBaseOperacionalExcedenteIRPJ_aicv As String = "ValBaseOperacionalExcedenteIRPJ_aicv"
            ''' <summary>
            ''' Twenty-two constants in all. They match the twenty-two MyFields slots and the
            ''' twenty-two parameters CreateParameters appends, Num_aicv included.
            ''' </summary>
            Public Const ValBaseOperacionalExcedenteCSLL_aicv As String = "ValBaseOperacionalExcedenteCSLL_aicv"
    End Class

    ''' <summary>
    ''' COM-visible mirror of ColumnNames. COM clients cannot read shared constants, so each name is
    ''' repeated as an instance property. Both lists must be kept identical.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class ApuracaoIRPJCSLLValorColumnNames

        ''' <summary>
        ''' The ComClass attribute exposes this class's public members to COM. A COM client gets an
        ''' instance through ColumnNamesCOM and reads, for example, Num_aicv to get the text
        ''' "Num_aicv".
        ''' </summary>
        Public ReadOnly Property Num_aicv As String
            Get
                Return "Num_aicv"
            End Get
        End Property

        Public ReadOnly Property NumAic_aicv As String
            Get
                Return "NumAic_aicv"
            End Get
        End Property

        ''' <summary>
        ''' Each property repeats its name as a literal rather than returning the ColumnNames
        ''' constant. So each spelling must be edited on its own.
        ''' </summary>
        Public ReadOnly Property Mes_aicv As String
            Get
                Return "Mes_aicv"
            End Get
        End Property

        Public ReadOnly Property ValRecOperacional_aicv As String
            Get
                Return "ValRecOperacional_aicv"
            End Get
        End Property

        Public ReadOnly Property ValRecFinanceira_aicv As String
            Get
                Return "ValRecFinanceira_aicv"
            End Get
        End Property

        Public ReadOnly Property PorcBaseIRPJ_aicv As String
            Get
                Return "PorcBaseIRPJ_aicv"
            End Get
        End Property

        Public ReadOnly Property PorcBaseCSLL_aicv As String
            Get
                Return "PorcBaseCSLL_aicv"
            End Get
        End Property

        Public ReadOnly Property ValOutrasReceitas_aicv As String
            Get
                Return "ValOutrasReceitas_aicv"
            End Get
        End Property

        Public ReadOnly Property ValBaseIRPJ_aicv As String
            Get
                Return "ValBaseIRPJ_aicv"
            End Get
        End Property

        Public ReadOnly Property ValBaseCSLL_aicv As String
            Get
                Return "ValBaseCSLL_aicv"
            End Get
        End Property

        Public ReadOnly Property ValExclusao_aicv As String
            Get
                Return "ValExclusao_aicv"
            End Get
        End Property

        Public ReadOnly Property ValEstorno_aicv As String
            Get
                Return "ValEstorno_aicv"
            End Get
        End Property

        Public ReadOnly Property ValRecOperacionalAcumulada_aicv As String
            Get
                Return "ValRecOperacionalAcumulada_aicv"
            End Get
        End Property

        Public ReadOnly Property ValLimiteAcumulado_aicv As String
            Get
                Return "ValLimiteAcumulado_aicv"
            End Get
        End Property

        Public ReadOnly Property ValRecOperacionalNormal_aicv As String
            Get
                Return "ValRecOperacionalNormal_aicv"
            End Get
        End Property

        Public ReadOnly Property ValRecOperacionalExcedente_aicv As String
            Get
                Return "ValRecOperacionalExcedente_aicv"
            End Get
        End Property

        Public ReadOnly Property PorcBaseIRPJExcedente_aicv As String
            Get
                Return "PorcBaseIRPJExcedente_aicv"
            End Get
        End Property

        Public ReadOnly Property PorcBaseCSLLExcedente_aicv As String
            Get
                Return "PorcBaseCSLLExcedente_aicv"
            End Get
        End Property

        Public ReadOnly Property ValBaseOperacionalNormalIRPJ_aicv As String
            Get
                Return "ValBaseOperacionalNormalIRPJ_aicv"
            End Get
        End Property

        Public ReadOnly Property ValBaseOperacionalNormalCSLL_aicv As String
            Get
                Return "ValBaseOperacionalNormalCSLL_aicv"
            End Get
        End Property

        Public ReadOnly Property ValBaseOperacionalExcedenteIRPJ_aicv As String
            Get
                Return "ValBaseOperacionalExcedenteIRPJ_aicv"
            End Get
        End Property

        Public ReadOnly Property ValBaseOperacionalExcedenteCSLL_aicv As String
            Get
                ' Last of the twenty-two COM properties. A column added to ColumnNames needs a
                ' matching property here that returns the same text.
                Return "ValBaseOperacionalExcedenteCSLL_aicv"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The property names here must match the slots the column properties pass to GetField.
    ''' </summary>
    Private Class MyFields
       ''' <summary>
       ''' Every slot starts as Nothing. Each typed property passes its slot to GetField together
       ''' with the column name, so the slot and the name must refer to the same column.
       ''' </summary>
       Public Property Num_aicv As UAUADODB.Field
       Public Property NumAic_aicv As UAUADODB.Field
       Public Property Mes_aicv As UAUADODB.Field
       ''' <summary>
       ''' The slots from here to the end all serve Double properties through GetDouble and
       ''' SetDouble. Only the first three slots serve the Int32 and Byte properties.
       ''' </summary>
       Public Property ValRecOperacional_aicv As UAUADODB.Field
       Public Property ValRecFinanceira_aicv As UAUADODB.Field
       Public Property PorcBaseIRPJ_aicv As UAUADODB.Field
       Public Property PorcBaseCSLL_aicv As UAUADODB.Field
       Public Property ValOutrasReceitas_aicv As UAUADODB.Field
       Public Property ValBaseIRPJ_aicv As UAUADODB.Field
       Public Property ValBaseCSLL_aicv As UAUADODB.Field
       Public Property ValExclusao_aicv As UAUADODB.Field
       Public Property ValEstorno_aicv As UAUADODB.Field
       Public Property ValRecOperacionalAcumulada_aicv As UAUADODB.Field
       Public Property ValLimiteAcumulado_aicv As UAUADODB.Field
       Public Property ValRecOperacionalNormal_aicv As UAUADODB.Field
       Public Property ValRecOperacionalExcedente_aicv As UAUADODB.Field
       Public Property PorcBaseIRPJExcedente_aicv As UAUADODB.Field
       Public Property PorcBaseCSLLExcedente_aicv As UAUADODB.Field
       Public Property ValBaseOperacionalNormalIRPJ_aicv As UAUADODB.Field
       Public Property ValBaseOperacionalNormalCSLL_aicv As UAUADODB.Field
       Public Property ValBaseOperacionalExcedenteIRPJ_aicv As UAUADODB.Field
       ''' <summary>
       ''' Last slot. MyFields is a Private nested class, so it can be reshaped without touching any
       ''' code outside _ApuracaoIRPJCSLLValor.
       ''' </summary>
       Public Property ValBaseOperacionalExcedenteCSLL_aicv As UAUADODB.Field

    End Class
    #End Region

    ''' <summary>
    ''' Factory for the ADO parameter of each column. Every read calls CriaADODBAParameter again, so
    ''' no property keeps a stored parameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Num_aicv As UAUADODB.Parameter
            Get
                ' The integer columns pass a SqlDbType with 0. The decimal columns below pass an
                ' ADO DataTypeEnum with two numbers, so the two kinds go through different
                ' CriaADODBAParameter overloads.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_aicv", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumAic_aicv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumAic_aicv", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Mes_aicv As UAUADODB.Parameter
            Get
                ' TinyInt covers 0 to 255, the same range as the Byte property Mes_aicv. So any
                ' value held by the property fits the parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@Mes_aicv", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValRecOperacional_aicv As UAUADODB.Parameter
            Get
                ' The trailing numbers differ per column: money values use 18 and 2, the base
                ' percentages 18 and 15, and ValEstorno_aicv 18 and 6. When adding a column, copy
                ' the pair from a column of the same kind.
                Return UAUADODBUtil.CriaADODBAParameter("@ValRecOperacional_aicv", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        ''' <summary>
        ''' Same pair 18 and 2 as ValRecOperacional_aicv, so the two revenue columns are bound
        ''' alike.
        ''' </summary>
        Public Shared ReadOnly Property ValRecFinanceira_aicv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValRecFinanceira_aicv", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseIRPJ_aicv As UAUADODB.Parameter
            Get
                ' Percentage columns carry 15 as their last argument, against 2 for money columns.
                ' Reusing a money definition here would change how many decimals are sent.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseIRPJ_aicv", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCSLL_aicv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCSLL_aicv", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        ''' <summary>
        ''' ValOutrasReceitas_aicv uses the money pair 18 and 2, like the two revenue columns above
        ''' it.
        ''' </summary>
        Public Shared ReadOnly Property ValOutrasReceitas_aicv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValOutrasReceitas_aicv", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        ''' <summary>
        ''' The base amount columns take the money pair. They do not take the 15 used by the
        ''' percentages that sit beside them in CreateParameters.
        ''' </summary>
        Public Shared ReadOnly Property ValBaseIRPJ_aicv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseIRPJ_aicv", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseCSLL_aicv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCSLL_aicv", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property ValExclusao_aicv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValExclusao_aicv", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property ValEstorno_aicv As UAUADODB.Parameter
            Get
                ' The only money-style column with 6 instead of 2 as its last argument.
                Return UAUADODBUtil.CriaADODBAParameter("@ValEstorno_aicv", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Accumulated amounts are bound with the same 18 and 2 as the single-month amounts. So the
        ''' two kinds of column cannot differ in how their values are defined for ADO.
        ''' </summary>
        Public Shared ReadOnly Property ValRecOperacionalAcumulada_aicv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValRecOperacionalAcumulada_aicv", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property ValLimiteAcumulado_aicv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValLimiteAcumulado_aicv", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        ''' <summary>
        ''' The normal and excess revenue columns are bound identically, each with the money pair 18
        ''' and 2.
        ''' </summary>
        Public Shared ReadOnly Property ValRecOperacionalNormal_aicv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValRecOperacionalNormal_aicv", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property ValRecOperacionalExcedente_aicv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValRecOperacionalExcedente_aicv", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        ''' <summary>
        ''' The excess percentages use the same 18 and 15 as PorcBaseIRPJ_aicv and
        ''' PorcBaseCSLL_aicv.
        ''' </summary>
        Public Shared ReadOnly Property PorcBaseIRPJExcedente_aicv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseIRPJExcedente_aicv", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCSLLExcedente_aicv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCSLLExcedente_aicv", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        ''' <summary>
        ''' From here to the end every definition uses 18 and 2. The last percentages in the list
        ''' are the two just above.
        ''' </summary>
        Public Shared ReadOnly Property ValBaseOperacionalNormalIRPJ_aicv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseOperacionalNormalIRPJ_aicv", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseOperacionalNormalCSLL_aicv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseOperacionalNormalCSLL_aicv", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseOperacionalExcedenteIRPJ_aicv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseOperacionalExcedenteIRPJ_aicv", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseOperacionalExcedenteCSLL_aicv As UAUADODB.Parameter
            Get
                ' Last factory. CreateParameters appends its result just before Num_aicv, which
                ' makes it parameter 21 of 22.
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseOperacionalExcedenteCSLL_aicv", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property
    End Class


    #Region "Properties"
        ''' <summary>
        ''' Num_aicv is the identity key. The AddNew overload that takes an info object never
        ''' assigns it, and the insert reads it back from SCOPE_IDENTITY.
        ''' </summary>
        Public Overridable Property Num_aicv As Int32
            Get
                ' GetInteger converts whatever the field holds, and the base decides how a NULL
                ' column reads through it. Test IsColumnNull or read s_Num_aicv when NULL must be
                ' told apart from a real number.
                Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_aicv, "Num_aicv"))
            End Get
            Set
                ' Setting the key changes only the value in the loaded row. The insert never sends
                ' it. The update passes it to GetSQLUpdate as the last of the command's
                ' parameters.
                MyBase.SetInteger(MyBase.GetField(Me.fields.Num_aicv, "Num_aicv"), value)
            End Set
        End Property

        ''' <summary>
        ''' Copied in both directions by AddNew(info) and GetInfoData. Unlike Num_aicv, it is also
        ''' written by the insert.
        ''' </summary>
        Public Overridable Property NumAic_aicv As Int32
            Get
                Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumAic_aicv, "NumAic_aicv"))
            End Get
            Set
                MyBase.SetInteger(MyBase.GetField(Me.fields.NumAic_aicv, "NumAic_aicv"), value)
            End Set
        End Property

        ''' <summary>
        ''' Byte matches the TinyInt column, so the property cannot carry a value outside 0 to 255.
        ''' </summary>
        Public Overridable Property Mes_aicv As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(Me.fields.Mes_aicv, "Mes_aicv"))
            End Get
            Set
                ' The setter takes a Byte, so a caller holding an Integer must convert first. For
                ' example, CByte(300) throws OverflowException before SetByte is ever reached.
                MyBase.SetByte(MyBase.GetField(Me.fields.Mes_aicv, "Mes_aicv"), value)
            End Set
        End Property

        ''' <summary>
        ''' Money and percentage columns are exposed as Double, which cannot hold most two-decimal
        ''' amounts exactly. For example, 0.1 + 0.2 gives 0.30000000000000004, so compare these
        ''' values after rounding or with a tolerance.
        ''' </summary>
        Public Overridable Property ValRecOperacional_aicv As Double
            Get
                ' Getter and setter pass the same slot and column name. So a read and a write
                ' always address the same field.
                Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValRecOperacional_aicv, "ValRecOperacional_aicv"))
            End Get
            Set
                ' This setter applies no rounding of its own. A value such as 1234.567 reaches
                ' SetDouble exactly as given.
                MyBase.SetDouble(MyBase.GetField(Me.fields.ValRecOperacional_aicv, "ValRecOperacional_aicv"), value)
            End Set
        End Property

        ''' <summary>
        ''' Kept separate from ValRecOperacional_aicv. Nothing in this class adds the two together
        ''' or checks one against the other.
        ''' </summary>
        Public Overridable Property ValRecFinanceira_aicv As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValRecFinanceira_aicv, "ValRecFinanceira_aicv"))
            End Get
            Set
                MyBase.SetDouble(MyBase.GetField(Me.fields.ValRecFinanceira_aicv, "ValRecFinanceira_aicv"), value)
            End Set
        End Property

        ''' <summary>
        ''' Nothing in this class fixes whether a percentage is held as a fraction or as a number
        ''' out of 100. Callers that write and read it must agree on that themselves.
        ''' </summary>
        Public Overridable Property PorcBaseIRPJ_aicv As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcBaseIRPJ_aicv, "PorcBaseIRPJ_aicv"))
            End Get
            Set
                MyBase.SetDouble(MyBase.GetField(Me.fields.PorcBaseIRPJ_aicv, "PorcBaseIRPJ_aicv"), value)
            End Set
        End Property

        ''' <summary>
        ''' Paired by name with PorcBaseIRPJ_aicv but stored independently. Setting one never
        ''' changes the other.
        ''' </summary>
        Public Overridable Property PorcBaseCSLL_aicv As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcBaseCSLL_aicv, "PorcBaseCSLL_aicv"))
            End Get
            Set
                MyBase.SetDouble(MyBase.GetField(Me.fields.PorcBaseCSLL_aicv, "PorcBaseCSLL_aicv"), value)
            End Set
        End Property

        Public Overridable Property ValOutrasReceitas_aicv As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValOutrasReceitas_aicv, "ValOutrasReceitas_aicv"))
            End Get
            Set
                MyBase.SetDouble(MyBase.GetField(Me.fields.ValOutrasReceitas_aicv, "ValOutrasReceitas_aicv"), value)
            End Set
        End Property

        ''' <summary>
        ''' Every Double property below repeats this getter and setter shape. Only the slot and the
        ''' literal change, and those two must name the same column.
        ''' </summary>
        Public Overridable Property ValBaseIRPJ_aicv As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValBaseIRPJ_aicv, "ValBaseIRPJ_aicv"))
            End Get
            Set
                MyBase.SetDouble(MyBase.GetField(Me.fields.ValBaseIRPJ_aicv, "ValBaseIRPJ_aicv"), value)
            End Set
        End Property

        Public Overridable Property ValBaseCSLL_aicv As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValBaseCSLL_aicv, "ValBaseCSLL_aicv"))
            End Get
            Set
                MyBase.SetDouble(MyBase.GetField(Me.fields.ValBaseCSLL_aicv, "ValBaseCSLL_aicv"), value)
            End Set
        End Property

        ''' <summary>
        ''' A plain Double column. Nothing here subtracts it from any base column or applies it to
        ''' another value.
        ''' </summary>
        Public Overridable Property ValExclusao_aicv As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValExclusao_aicv, "ValExclusao_aicv"))
            End Get
            Set
                MyBase.SetDouble(MyBase.GetField(Me.fields.ValExclusao_aicv, "ValExclusao_aicv"), value)
            End Set
        End Property

        ''' <summary>
        ''' Read and written as Double like its neighbours. The 6 in its parameter definition is the
        ''' only place where ValEstorno_aicv is handled differently.
        ''' </summary>
        Public Overridable Property ValEstorno_aicv As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValEstorno_aicv, "ValEstorno_aicv"))
            End Get
            Set
                MyBase.SetDouble(MyBase.GetField(Me.fields.ValEstorno_aicv, "ValEstorno_aicv"), value)
            End Set
        End Property

        ''' <summary>
        ''' Exposed like any monthly amount. This class does not recompute it when
        ''' ValRecOperacional_aicv or any other column changes.
        ''' </summary>
        Public Overridable Property ValRecOperacionalAcumulada_aicv As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValRecOperacionalAcumulada_aicv, "ValRecOperacionalAcumulada_aicv"))
            End Get
            Set
                MyBase.SetDouble(MyBase.GetField(Me.fields.ValRecOperacionalAcumulada_aicv, "ValRecOperacionalAcumulada_aicv"), value)
            End Set
        End Property

        Public Overridable Property ValLimiteAcumulado_aicv As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValLimiteAcumulado_aicv, "ValLimiteAcumulado_aicv"))
            End Get
            Set
                MyBase.SetDouble(MyBase.GetField(Me.fields.ValLimiteAcumulado_aicv, "ValLimiteAcumulado_aicv"), value)
            End Set
        End Property

        ''' <summary>
        ''' The normal and excess revenue columns are not checked against ValRecOperacional_aicv.
        ''' Any consistency between the three is up to the code that sets them.
        ''' </summary>
        Public Overridable Property ValRecOperacionalNormal_aicv As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValRecOperacionalNormal_aicv, "ValRecOperacionalNormal_aicv"))
            End Get
            Set
                MyBase.SetDouble(MyBase.GetField(Me.fields.ValRecOperacionalNormal_aicv, "ValRecOperacionalNormal_aicv"), value)
            End Set
        End Property

        Public Overridable Property ValRecOperacionalExcedente_aicv As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValRecOperacionalExcedente_aicv, "ValRecOperacionalExcedente_aicv"))
            End Get
            Set
                MyBase.SetDouble(MyBase.GetField(Me.fields.ValRecOperacionalExcedente_aicv, "ValRecOperacionalExcedente_aicv"), value)
            End Set
        End Property

        ''' <summary>
        ''' The excess percentages are columns separate from PorcBaseIRPJ_aicv and
        ''' PorcBaseCSLL_aicv. Each has its own slot, filter, aggregate and join condition.
        ''' </summary>
        Public Overridable Property PorcBaseIRPJExcedente_aicv As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcBaseIRPJExcedente_aicv, "PorcBaseIRPJExcedente_aicv"))
            End Get
            Set
                MyBase.SetDouble(MyBase.GetField(Me.fields.PorcBaseIRPJExcedente_aicv, "PorcBaseIRPJExcedente_aicv"), value)
            End Set
        End Property

        Public Overridable Property PorcBaseCSLLExcedente_aicv As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcBaseCSLLExcedente_aicv, "PorcBaseCSLLExcedente_aicv"))
            End Get
            Set
                MyBase.SetDouble(MyBase.GetField(Me.fields.PorcBaseCSLLExcedente_aicv, "PorcBaseCSLLExcedente_aicv"), value)
            End Set
        End Property

        Public Overridable Property ValBaseOperacionalNormalIRPJ_aicv As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValBaseOperacionalNormalIRPJ_aicv, "ValBaseOperacionalNormalIRPJ_aicv"))
            End Get
            Set
                MyBase.SetDouble(MyBase.GetField(Me.fields.ValBaseOperacionalNormalIRPJ_aicv, "ValBaseOperacionalNormalIRPJ_aicv"), value)
            End Set
        End Property

        Public Overridable Property ValBaseOperacionalNormalCSLL_aicv As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValBaseOperacionalNormalCSLL_aicv, "ValBaseOperacionalNormalCSLL_aicv"))
            End Get
            Set
                MyBase.SetDouble(MyBase.GetField(Me.fields.ValBaseOperacionalNormalCSLL_aicv, "ValBaseOperacionalNormalCSLL_aicv"), value)
            End Set
        End Property

        Public Overridable Property ValBaseOperacionalExcedenteIRPJ_aicv As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValBaseOperacionalExcedenteIRPJ_aicv, "ValBaseOperacionalExcedenteIRPJ_aicv"))
            End Get
            Set
                MyBase.SetDouble(MyBase.GetField(Me.fields.ValBaseOperacionalExcedenteIRPJ_aicv, "ValBaseOperacionalExcedenteIRPJ_aicv"), value)
            End Set
        End Property

        ''' <summary>
        ''' Last typed property. AddNew(info) and GetInfoData both finish with this column.
        ''' </summary>
        Public Overridable Property ValBaseOperacionalExcedenteCSLL_aicv As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValBaseOperacionalExcedenteCSLL_aicv, "ValBaseOperacionalExcedenteCSLL_aicv"))
            End Get
            Set
                MyBase.SetDouble(MyBase.GetField(Me.fields.ValBaseOperacionalExcedenteCSLL_aicv, "ValBaseOperacionalExcedenteCSLL_aicv"), value)
            End Set
        End Property


        ''' <summary>
        ''' String view of each column: NULL reads as String.Empty and String.Empty writes NULL. A
        ''' non-empty value is converted and stored through the typed property, so both paths write
        ''' the same field.
        ''' </summary>
        Public Overridable Property s_Num_aicv As String
            Get
                ' The null check goes by ColumnNames while the read goes through the Field slot;
                ' both must name the same column.
                If MyBase.IsColumnNull(ColumnNames.Num_aicv) Then Return String.Empty
                ' GetIntegerAsString formats the value. Because of the null check above, this line
                ' never runs for a NULL column.
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_aicv, "Num_aicv"))
            End Get
            Set
                ' In VB, a Nothing string compares equal to String.Empty, so assigning Nothing
                ' also stores NULL.
                If String.Empty = value Then
                    ' Clearing by name marks the column NULL without going through the typed
                    ' setter. So no text conversion runs for empty input.
                    MyBase.SetColumnNull(ColumnNames.Num_aicv)
                Else
                    ' The conversion runs before the typed setter, so if it throws, the column
                    ' keeps its previous value.
                    Me.Num_aicv = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Every s_ property below follows s_Num_aicv: a null check by ColumnNames, the AsString
        ''' form of the typed getter, and the empty-to-NULL setter.
        ''' </summary>
        Public Overridable Property s_NumAic_aicv As String
            Get
                If MyBase.IsColumnNull(ColumnNames.NumAic_aicv) Then Return String.Empty
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumAic_aicv, "NumAic_aicv"))
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.NumAic_aicv)
                Else
                    ' For example, assigning "42" stores 42 through NumAic_aicv. A later read
                    ' returns the text GetIntegerAsString makes from 42.
                    Me.NumAic_aicv = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Mes_aicv As String
            Get
                If MyBase.IsColumnNull(ColumnNames.Mes_aicv) Then Return String.Empty
                ' Same empty-to-NULL rule; the month goes through GetByteAsString and
                ' SetByteAsString.
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Mes_aicv, "Mes_aicv"))
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.Mes_aicv)
                Else
                    ' This property checks no month range. Any limit on the text comes from
                    ' SetByteAsString or from the Byte it has to produce.
                    Me.Mes_aicv = MyBase.SetByteAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_ValRecOperacional_aicv As String
            Get
                If MyBase.IsColumnNull(ColumnNames.ValRecOperacional_aicv) Then Return String.Empty
                ' A round trip through s_ depends on GetDoubleAsString and SetDoubleAsString using
                ' the same number format, for example the same decimal separator.
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValRecOperacional_aicv, "ValRecOperacional_aicv"))
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.ValRecOperacional_aicv)
                Else
                    ' Text such as "0.1" becomes the Double nearest to 0.1, not exactly 0.1. That
                    ' nearest value is what the typed property stores.
                    Me.ValRecOperacional_aicv = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_ValRecFinanceira_aicv As String
            Get
                If MyBase.IsColumnNull(ColumnNames.ValRecFinanceira_aicv) Then Return String.Empty
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValRecFinanceira_aicv, "ValRecFinanceira_aicv"))
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.ValRecFinanceira_aicv)
                Else
                    Me.ValRecFinanceira_aicv = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_PorcBaseIRPJ_aicv As String
            Get
                If MyBase.IsColumnNull(ColumnNames.PorcBaseIRPJ_aicv) Then Return String.Empty
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcBaseIRPJ_aicv, "PorcBaseIRPJ_aicv"))
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.PorcBaseIRPJ_aicv)
                Else
                    ' Percentages take the same string path as amounts. The 15 in their parameter
                    ' definition plays no part in this text conversion.
                    Me.PorcBaseIRPJ_aicv = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_PorcBaseCSLL_aicv As String
            Get
                If MyBase.IsColumnNull(ColumnNames.PorcBaseCSLL_aicv) Then Return String.Empty
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcBaseCSLL_aicv, "PorcBaseCSLL_aicv"))
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.PorcBaseCSLL_aicv)
                Else
                    Me.PorcBaseCSLL_aicv = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_ValOutrasReceitas_aicv As String
            Get
                If MyBase.IsColumnNull(ColumnNames.ValOutrasReceitas_aicv) Then Return String.Empty
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValOutrasReceitas_aicv, "ValOutrasReceitas_aicv"))
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.ValOutrasReceitas_aicv)
                Else
                    Me.ValOutrasReceitas_aicv = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_ValBaseIRPJ_aicv As String
            Get
                If MyBase.IsColumnNull(ColumnNames.ValBaseIRPJ_aicv) Then Return String.Empty
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValBaseIRPJ_aicv, "ValBaseIRPJ_aicv"))
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.ValBaseIRPJ_aicv)
                Else
                    Me.ValBaseIRPJ_aicv = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_ValBaseCSLL_aicv As String
            Get
                If MyBase.IsColumnNull(ColumnNames.ValBaseCSLL_aicv) Then Return String.Empty
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValBaseCSLL_aicv, "ValBaseCSLL_aicv"))
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.ValBaseCSLL_aicv)
                Else
                    Me.ValBaseCSLL_aicv = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_ValExclusao_aicv As String
            Get
                If MyBase.IsColumnNull(ColumnNames.ValExclusao_aicv) Then Return String.Empty
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValExclusao_aicv, "ValExclusao_aicv"))
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.ValExclusao_aicv)
                Else
                    Me.ValExclusao_aicv = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_ValEstorno_aicv As String
            Get
                If MyBase.IsColumnNull(ColumnNames.ValEstorno_aicv) Then Return String.Empty
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValEstorno_aicv, "ValEstorno_aicv"))
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.ValEstorno_aicv)
                Else
                    Me.ValEstorno_aicv = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_ValRecOperacionalAcumulada_aicv As String
            Get
                If MyBase.IsColumnNull(ColumnNames.ValRecOperacionalAcumulada_aicv) Then Return String.Empty
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValRecOperacionalAcumulada_aicv, "ValRecOperacionalAcumulada_aicv"))
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.ValRecOperacionalAcumulada_aicv)
                Else
                    Me.ValRecOperacionalAcumulada_aicv = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_ValLimiteAcumulado_aicv As String
            Get
                If MyBase.IsColumnNull(ColumnNames.ValLimiteAcumulado_aicv) Then Return String.Empty
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValLimiteAcumulado_aicv, "ValLimiteAcumulado_aicv"))
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.ValLimiteAcumulado_aicv)
                Else
                    Me.ValLimiteAcumulado_aicv = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_ValRecOperacionalNormal_aicv As String
            Get
                If MyBase.IsColumnNull(ColumnNames.ValRecOperacionalNormal_aicv) Then Return String.Empty
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValRecOperacionalNormal_aicv, "ValRecOperacionalNormal_aicv"))
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.ValRecOperacionalNormal_aicv)
                Else
                    Me.ValRecOperacionalNormal_aicv = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_ValRecOperacionalExcedente_aicv As String
            Get
                If MyBase.IsColumnNull(ColumnNames.ValRecOperacionalExcedente_aicv) Then Return String.Empty
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValRecOperacionalExcedente_aicv, "ValRecOperacionalExcedente_aicv"))
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.ValRecOperacionalExcedente_aicv)
                Else
                    Me.ValRecOperacionalExcedente_aicv = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_PorcBaseIRPJExcedente_aicv As String
            Get
                If MyBase.IsColumnNull(ColumnNames.PorcBaseIRPJExcedente_aicv) Then Return String.Empty
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcBaseIRPJExcedente_aicv, "PorcBaseIRPJExcedente_aicv"))
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.PorcBaseIRPJExcedente_aicv)
                Else
                    Me.PorcBaseIRPJExcedente_aicv = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_PorcBaseCSLLExcedente_aicv As String
            Get
                If MyBase.IsColumnNull(ColumnNames.PorcBaseCSLLExcedente_aicv) Then Return String.Empty
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcBaseCSLLExcedente_aicv, "PorcBaseCSLLExcedente_aicv"))
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.PorcBaseCSLLExcedente_aicv)
                Else
                    Me.PorcBaseCSLLExcedente_aicv = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_ValBaseOperacionalNormalIRPJ_aicv As String
            Get
                If MyBase.IsColumnNull(ColumnNames.ValBaseOperacionalNormalIRPJ_aicv) Then Return String.Empty
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValBaseOperacionalNormalIRPJ_aicv, "ValBaseOperacionalNormalIRPJ_aicv"))
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.ValBaseOperacionalNormalIRPJ_aicv)
                Else
                    Me.ValBaseOperacionalNormalIRPJ_aicv = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_ValBaseOperacionalNormalCSLL_aicv As String
            Get
                If MyBase.IsColumnNull(ColumnNames.ValBaseOperacionalNormalCSLL_aicv) Then Return String.Empty
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValBaseOperacionalNormalCSLL_aicv, "ValBaseOperacionalNormalCSLL_aicv"))
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.ValBaseOperacionalNormalCSLL_aicv)
                Else
                    Me.ValBaseOperacionalNormalCSLL_aicv = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_ValBaseOperacionalExcedenteIRPJ_aicv As String
            Get
                If MyBase.IsColumnNull(ColumnNames.ValBaseOperacionalExcedenteIRPJ_aicv) Then Return String.Empty
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValBaseOperacionalExcedenteIRPJ_aicv, "ValBaseOperacionalExcedenteIRPJ_aicv"))
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.ValBaseOperacionalExcedenteIRPJ_aicv)
                Else
                    Me.ValBaseOperacionalExcedenteIRPJ_aicv = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_ValBaseOperacionalExcedenteCSLL_aicv As String
            Get
                If MyBase.IsColumnNull(ColumnNames.ValBaseOperacionalExcedenteCSLL_aicv) Then Return String.Empty
                ' Last string property. A column added later needs its own s_ property built the
                ' same way, with its ColumnNames entry used in both null checks.
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValBaseOperacionalExcedenteCSLL_aicv, "ValBaseOperacionalExcedenteCSLL_aicv"))
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.ValBaseOperacionalExcedenteCSLL_aicv)
                Else
                    Me.ValBaseOperacionalExcedenteCSLL_aicv = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

    #End Region

    #Region "Where Clause"
        ''' <summary>
        ''' Created on first read and kept for the entity's life. Conditions added through it build
        ''' up on this entity's Query until WhereClauseReset.
        ''' </summary>
        Private _whereClause As WhereClause = Nothing
        ''' <summary>
        ''' Read-only, so the clause object cannot be replaced from outside. WhereClauseReset is the
        ''' member that clears what the clause has registered.
        ''' </summary>
        Public ReadOnly Property Where As WhereClause
            Get
                If _whereClause Is Nothing Then
                    ' Passing Me lets the clause reach this entity's Query and QuerySource at the
                    ' moment each condition is registered, not through a copy taken here.
                    _whereClause = New WhereClause(Me)
                End If

                Return _whereClause
            End Get
        End Property

        ''' <summary>
        ''' Builds equality filters per column. Each property registers its WhereParameter once and
        ''' returns the same object on later reads; use TearOff when one column needs a second
        ''' condition.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

            ''' <summary>
            ''' The entity reference is all the clause keeps. Every registration reaches Query and
            ''' QuerySource through it.
            ''' </summary>
            Public Sub New(ByVal entity As BusinessEntity)
                Me._entity = entity
            End Sub

            ''' <summary>
            ''' The tear-off is created once per clause and holds no per-column state, which is why
            ''' WhereClauseReset does not need to clear it.
            ''' </summary>
            Public ReadOnly Property TearOff As TearOffWhereParameter
                Get
                    ' Lazy like Where itself, so a clause whose columns are never read allocates
                    ' no tear-off.
                    If _tearOff Is Nothing Then
                       _tearOff = New TearOffWhereParameter(Me)
                    End If

                    Return _tearOff
                End Get
            End Property

            Private _tearOff As TearOffWhereParameter

            ''' <summary>
            ''' Reading this twice adds only one condition, because the first read registers it
            ''' through TearOff and caches it. Reading TearOff.Num_aicv instead adds a new condition
            ''' on every read, for example a lower and an upper bound on the same column.
            ''' </summary>
            Public ReadOnly Property Num_aicv() As WhereParameter
                Get
                    If Me._Num_aicv_W Is Nothing Then
                        ' Registration happens inside TearOff. This property only adds the caching
                        ' in _Num_aicv_W.
                        Me._Num_aicv_W = Me.TearOff.Num_aicv
                    End If
                    Return Me._Num_aicv_W
                End Get
            End Property

            Public ReadOnly Property NumAic_aicv() As WhereParameter
                Get
                    If Me._NumAic_aicv_W Is Nothing Then
                        Me._NumAic_aicv_W = Me.TearOff.NumAic_aicv
                    End If
                    Return Me._NumAic_aicv_W
                End Get
            End Property

            Public ReadOnly Property Mes_aicv() As WhereParameter
                Get
                    If Me._Mes_aicv_W Is Nothing Then
                        ' The condition binds through the TinyInt parameter. So a month filter
                        ' uses the same type as the column and as the Byte property.
                        Me._Mes_aicv_W = Me.TearOff.Mes_aicv
                    End If
                    Return Me._Mes_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValRecOperacional_aicv() As WhereParameter
                Get
                    If Me._ValRecOperacional_aicv_W Is Nothing Then
                        ' An equality test on a Double column matches only the exact stored
                        ' number. A value computed another way may miss a row that looks equal
                        ' when printed.
                        Me._ValRecOperacional_aicv_W = Me.TearOff.ValRecOperacional_aicv
                    End If
                    Return Me._ValRecOperacional_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValRecFinanceira_aicv() As WhereParameter
                Get
                    If Me._ValRecFinanceira_aicv_W Is Nothing Then
                        Me._ValRecFinanceira_aicv_W = Me.TearOff.ValRecFinanceira_aicv
                    End If
                    Return Me._ValRecFinanceira_aicv_W
                End Get
            End Property

            Public ReadOnly Property PorcBaseIRPJ_aicv() As WhereParameter
                Get
                    If Me._PorcBaseIRPJ_aicv_W Is Nothing Then
                        ' A percentage filter binds with the 15 from Parameters. So its value goes
                        ' through the percentage definition rather than the money one.
                        Me._PorcBaseIRPJ_aicv_W = Me.TearOff.PorcBaseIRPJ_aicv
                    End If
                    Return Me._PorcBaseIRPJ_aicv_W
                End Get
            End Property

            Public ReadOnly Property PorcBaseCSLL_aicv() As WhereParameter
                Get
                    If Me._PorcBaseCSLL_aicv_W Is Nothing Then
                        Me._PorcBaseCSLL_aicv_W = Me.TearOff.PorcBaseCSLL_aicv
                    End If
                    Return Me._PorcBaseCSLL_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValOutrasReceitas_aicv() As WhereParameter
                Get
                    If Me._ValOutrasReceitas_aicv_W Is Nothing Then
                        Me._ValOutrasReceitas_aicv_W = Me.TearOff.ValOutrasReceitas_aicv
                    End If
                    Return Me._ValOutrasReceitas_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValBaseIRPJ_aicv() As WhereParameter
                Get
                    If Me._ValBaseIRPJ_aicv_W Is Nothing Then
                        Me._ValBaseIRPJ_aicv_W = Me.TearOff.ValBaseIRPJ_aicv
                    End If
                    Return Me._ValBaseIRPJ_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValBaseCSLL_aicv() As WhereParameter
                Get
                    If Me._ValBaseCSLL_aicv_W Is Nothing Then
                        Me._ValBaseCSLL_aicv_W = Me.TearOff.ValBaseCSLL_aicv
                    End If
                    Return Me._ValBaseCSLL_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValExclusao_aicv() As WhereParameter
                Get
                    If Me._ValExclusao_aicv_W Is Nothing Then
                        Me._ValExclusao_aicv_W = Me.TearOff.ValExclusao_aicv
                    End If
                    Return Me._ValExclusao_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValEstorno_aicv() As WhereParameter
                Get
                    If Me._ValEstorno_aicv_W Is Nothing Then
                        Me._ValEstorno_aicv_W = Me.TearOff.ValEstorno_aicv
                    End If
                    Return Me._ValEstorno_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValRecOperacionalAcumulada_aicv() As WhereParameter
                Get
                    If Me._ValRecOperacionalAcumulada_aicv_W Is Nothing Then
                        Me._ValRecOperacionalAcumulada_aicv_W = Me.TearOff.ValRecOperacionalAcumulada_aicv
                    End If
                    Return Me._ValRecOperacionalAcumulada_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValLimiteAcumulado_aicv() As WhereParameter
                Get
                    If Me._ValLimiteAcumulado_aicv_W Is Nothing Then
                        Me._ValLimiteAcumulado_aicv_W = Me.TearOff.ValLimiteAcumulado_aicv
                    End If
                    Return Me._ValLimiteAcumulado_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValRecOperacionalNormal_aicv() As WhereParameter
                Get
                    If Me._ValRecOperacionalNormal_aicv_W Is Nothing Then
                        Me._ValRecOperacionalNormal_aicv_W = Me.TearOff.ValRecOperacionalNormal_aicv
                    End If
                    Return Me._ValRecOperacionalNormal_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValRecOperacionalExcedente_aicv() As WhereParameter
                Get
                    If Me._ValRecOperacionalExcedente_aicv_W Is Nothing Then
                        Me._ValRecOperacionalExcedente_aicv_W = Me.TearOff.ValRecOperacionalExcedente_aicv
                    End If
                    Return Me._ValRecOperacionalExcedente_aicv_W
                End Get
            End Property

            Public ReadOnly Property PorcBaseIRPJExcedente_aicv() As WhereParameter
                Get
                    If Me._PorcBaseIRPJExcedente_aicv_W Is Nothing Then
                        Me._PorcBaseIRPJExcedente_aicv_W = Me.TearOff.PorcBaseIRPJExcedente_aicv
                    End If
                    Return Me._PorcBaseIRPJExcedente_aicv_W
                End Get
            End Property

            Public ReadOnly Property PorcBaseCSLLExcedente_aicv() As WhereParameter
                Get
                    If Me._PorcBaseCSLLExcedente_aicv_W Is Nothing Then
                        Me._PorcBaseCSLLExcedente_aicv_W = Me.TearOff.PorcBaseCSLLExcedente_aicv
                    End If
                    Return Me._PorcBaseCSLLExcedente_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValBaseOperacionalNormalIRPJ_aicv() As WhereParameter
                Get
                    If Me._ValBaseOperacionalNormalIRPJ_aicv_W Is Nothing Then
                        Me._ValBaseOperacionalNormalIRPJ_aicv_W = Me.TearOff.ValBaseOperacionalNormalIRPJ_aicv
                    End If
                    Return Me._ValBaseOperacionalNormalIRPJ_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValBaseOperacionalNormalCSLL_aicv() As WhereParameter
                Get
                    If Me._ValBaseOperacionalNormalCSLL_aicv_W Is Nothing Then
                        Me._ValBaseOperacionalNormalCSLL_aicv_W = Me.TearOff.ValBaseOperacionalNormalCSLL_aicv
                    End If
                    Return Me._ValBaseOperacionalNormalCSLL_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValBaseOperacionalExcedenteIRPJ_aicv() As WhereParameter
                Get
                    If Me._ValBaseOperacionalExcedenteIRPJ_aicv_W Is Nothing Then
                        Me._ValBaseOperacionalExcedenteIRPJ_aicv_W = Me.TearOff.ValBaseOperacionalExcedenteIRPJ_aicv
                    End If
                    Return Me._ValBaseOperacionalExcedenteIRPJ_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValBaseOperacionalExcedenteCSLL_aicv() As WhereParameter
                Get
                    If Me._ValBaseOperacionalExcedenteCSLL_aicv_W Is Nothing Then
                        ' Last cached where property. The twenty-two _W fields below back these
                        ' properties.
                        Me._ValBaseOperacionalExcedenteCSLL_aicv_W = Me.TearOff.ValBaseOperacionalExcedenteCSLL_aicv
                    End If
                    Return Me._ValBaseOperacionalExcedenteCSLL_aicv_W
                End Get
            End Property

            <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

                Public Sub New(ByVal clause As WhereClause)
                    ' Holds the clause, not the entity. It reaches the entity through the clause's
                    ' private _entity, which is readable here because a nested class can use the
                    ' private members of its containing class.
                    Me._clause = clause
                End Sub


                Public ReadOnly Property Num_aicv() As WhereParameter
                    Get
                        ' Every read builds a new equality parameter and adds it to the entity's
                        ' Query under QuerySource. So two reads mean two conditions on the same
                        ' column.
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_aicv, Parameters.Num_aicv, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property NumAic_aicv() As WhereParameter
                    Get
                        ' Each condition gets its own parameter from Parameters, because that
                        ' factory builds a new one on every read. So two conditions on one column
                        ' never share a parameter object.
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAic_aicv, Parameters.NumAic_aicv, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Mes_aicv() As WhereParameter
                    Get
                        ' All twenty-two tear-off properties pass WhereParameter.Operand.Equal.
                        ' None of them builds another kind of comparison.
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Mes_aicv, Parameters.Mes_aicv, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValRecOperacional_aicv() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.ValRecOperacional_aicv, Parameters.ValRecOperacional_aicv, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValRecFinanceira_aicv() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.ValRecFinanceira_aicv, Parameters.ValRecFinanceira_aicv, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property PorcBaseIRPJ_aicv() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcBaseIRPJ_aicv, Parameters.PorcBaseIRPJ_aicv, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property PorcBaseCSLL_aicv() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcBaseCSLL_aicv, Parameters.PorcBaseCSLL_aicv, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValOutrasReceitas_aicv() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.ValOutrasReceitas_aicv, Parameters.ValOutrasReceitas_aicv, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValBaseIRPJ_aicv() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBaseIRPJ_aicv, Parameters.ValBaseIRPJ_aicv, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValBaseCSLL_aicv() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBaseCSLL_aicv, Parameters.ValBaseCSLL_aicv, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValExclusao_aicv() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.ValExclusao_aicv, Parameters.ValExclusao_aicv, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValEstorno_aicv() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.ValEstorno_aicv, Parameters.ValEstorno_aicv, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValRecOperacionalAcumulada_aicv() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.ValRecOperacionalAcumulada_aicv, Parameters.ValRecOperacionalAcumulada_aicv, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValLimiteAcumulado_aicv() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.ValLimiteAcumulado_aicv, Parameters.ValLimiteAcumulado_aicv, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValRecOperacionalNormal_aicv() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.ValRecOperacionalNormal_aicv, Parameters.ValRecOperacionalNormal_aicv, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValRecOperacionalExcedente_aicv() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.ValRecOperacionalExcedente_aicv, Parameters.ValRecOperacionalExcedente_aicv, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property PorcBaseIRPJExcedente_aicv() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcBaseIRPJExcedente_aicv, Parameters.PorcBaseIRPJExcedente_aicv, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property PorcBaseCSLLExcedente_aicv() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcBaseCSLLExcedente_aicv, Parameters.PorcBaseCSLLExcedente_aicv, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValBaseOperacionalNormalIRPJ_aicv() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBaseOperacionalNormalIRPJ_aicv, Parameters.ValBaseOperacionalNormalIRPJ_aicv, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValBaseOperacionalNormalCSLL_aicv() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBaseOperacionalNormalCSLL_aicv, Parameters.ValBaseOperacionalNormalCSLL_aicv, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValBaseOperacionalExcedenteIRPJ_aicv() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBaseOperacionalExcedenteIRPJ_aicv, Parameters.ValBaseOperacionalExcedenteIRPJ_aicv, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValBaseOperacionalExcedenteCSLL_aicv() As WhereParameter
                    Get
                        ' Last where tear-off. A new column needs one here built the same way,
                        ' from its ColumnNames constant and its Parameters entry.
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBaseOperacionalExcedenteCSLL_aicv, Parameters.ValBaseOperacionalExcedenteCSLL_aicv, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property


                ''' <summary>
                ''' Back-reference used only to reach the owning entity's Query and QuerySource.
                ''' </summary>
                Private _clause As WhereClause
            End Class

            ''' <summary>
            ''' Clears the cached parameters, so the next property read registers a new condition.
            ''' It also flushes the conditions already added to Query.
            ''' </summary>
            Public Sub WhereClauseReset()

                ' Each cache field is cleared by hand. A column added later needs its own line
                ' here, or its cached parameter would outlive the flush below and be returned
                ' without being registered again.
                Me._Num_aicv_W = Nothing
                Me._NumAic_aicv_W = Nothing
                Me._Mes_aicv_W = Nothing
                Me._ValRecOperacional_aicv_W = Nothing
                Me._ValRecFinanceira_aicv_W = Nothing
                Me._PorcBaseIRPJ_aicv_W = Nothing
                Me._PorcBaseCSLL_aicv_W = Nothing
                Me._ValOutrasReceitas_aicv_W = Nothing
                Me._ValBaseIRPJ_aicv_W = Nothing
                Me._ValBaseCSLL_aicv_W = Nothing
                Me._ValExclusao_aicv_W = Nothing
                Me._ValEstorno_aicv_W = Nothing
                Me._ValRecOperacionalAcumulada_aicv_W = Nothing
                Me._ValLimiteAcumulado_aicv_W = Nothing
                Me._ValRecOperacionalNormal_aicv_W = Nothing
                Me._ValRecOperacionalExcedente_aicv_W = Nothing
                Me._PorcBaseIRPJExcedente_aicv_W = Nothing
                Me._PorcBaseCSLLExcedente_aicv_W = Nothing
                Me._ValBaseOperacionalNormalIRPJ_aicv_W = Nothing
                Me._ValBaseOperacionalNormalCSLL_aicv_W = Nothing
                Me._ValBaseOperacionalExcedenteIRPJ_aicv_W = Nothing
                Me._ValBaseOperacionalExcedenteCSLL_aicv_W = Nothing
                ' Must run along with the field resets. Clearing only the fields would leave every
                ' earlier condition in the next load.
                Me._entity.Query.FlushWhereParameters()

            End Sub

            ''' <summary>
            ''' A Nothing here is the signal for the matching property to register a new condition
            ''' on its next read.
            ''' </summary>
            Private _Num_aicv_W As WhereParameter = Nothing
            Private _NumAic_aicv_W As WhereParameter = Nothing
            Private _Mes_aicv_W As WhereParameter = Nothing
            Private _ValRecOperacional_aicv_W As WhereParameter = Nothing
            Private _ValRecFinanceira_aicv_W As WhereParameter = Nothing
            Private _PorcBaseIRPJ_aicv_W As WhereParameter = Nothing
            Private _PorcBaseCSLL_aicv_W As WhereParameter = Nothing
            Private _ValOutrasReceitas_aicv_W As WhereParameter = Nothing
            Private _ValBaseIRPJ_aicv_W As WhereParameter = Nothing
            Private _ValBaseCSLL_aicv_W As WhereParameter = Nothing
            Private _ValExclusao_aicv_W As WhereParameter = Nothing
            Private _ValEstorno_aicv_W As WhereParameter = Nothing
            Private _ValRecOperacionalAcumulada_aicv_W As WhereParameter = Nothing
            Private _ValLimiteAcumulado_aicv_W As WhereParameter = Nothing
            Private _ValRecOperacionalNormal_aicv_W As WhereParameter = Nothing
            Private _ValRecOperacionalExcedente_aicv_W As WhereParameter = Nothing
            Private _PorcBaseIRPJExcedente_aicv_W As WhereParameter = Nothing
            Private _PorcBaseCSLLExcedente_aicv_W As WhereParameter = Nothing
            Private _ValBaseOperacionalNormalIRPJ_aicv_W As WhereParameter = Nothing
            Private _ValBaseOperacionalNormalCSLL_aicv_W As WhereParameter = Nothing
            Private _ValBaseOperacionalExcedenteIRPJ_aicv_W As WhereParameter = Nothing
            Private _ValBaseOperacionalExcedenteCSLL_aicv_W As WhereParameter = Nothing
            ''' <summary>
            ''' Typed as BusinessEntity because the clause only uses the entity's Query and
            ''' QuerySource.
            ''' </summary>
            Private _entity As BusinessEntity
        End Class

    #End Region

    #Region "Aggregate Clause"
        ''' <summary>
        ''' Created on first read and kept, so aggregate parameters build up on Query until
        ''' AggregateClauseReset.
        ''' </summary>
        Private _aggregateClause As AggregateClause = Nothing
        ''' <summary>
        ''' Uses the same lazy pattern as Where but holds a separate clause. So filters and
        ''' aggregates are reset independently of each other.
        ''' </summary>
        Public ReadOnly Property Aggregate As AggregateClause
            Get
                If _aggregateClause Is Nothing Then
                    ' Passes Me for the same reason as Where: registration reads Query from the
                    ' entity when it happens.
                    _aggregateClause = New AggregateClause(Me)
                End If

                Return _aggregateClause
            End Get
        End Property

        ''' <summary>
        ''' Same pattern as WhereClause, but each column yields an AggregateParameter registered
        ''' without a table name.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

            Public Sub New(ByVal entity As BusinessEntity)
                Me._entity = entity
            End Sub

            Public ReadOnly Property TearOff As TearOffAggregateParameter
                Get
                    If _tearOff Is Nothing Then
                       _tearOff = New TearOffAggregateParameter(Me)
                    End If

                    Return _tearOff
                End Get
            End Property

            Private _tearOff As TearOffAggregateParameter

            ''' <summary>
            ''' Cached after the first read, so repeated reads add one aggregate. TearOff adds a new
            ''' one on each read, when two aggregates over the same column are needed.
            ''' </summary>
            Public ReadOnly Property Num_aicv() As AggregateParameter
                Get
                    If Me._Num_aicv_W Is Nothing Then
                        Me._Num_aicv_W = Me.TearOff.Num_aicv
                    End If
                    Return Me._Num_aicv_W
                End Get
            End Property

            Public ReadOnly Property NumAic_aicv() As AggregateParameter
                Get
                    If Me._NumAic_aicv_W Is Nothing Then
                        Me._NumAic_aicv_W = Me.TearOff.NumAic_aicv
                    End If
                    Return Me._NumAic_aicv_W
                End Get
            End Property

            Public ReadOnly Property Mes_aicv() As AggregateParameter
                Get
                    If Me._Mes_aicv_W Is Nothing Then
                        Me._Mes_aicv_W = Me.TearOff.Mes_aicv
                    End If
                    Return Me._Mes_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValRecOperacional_aicv() As AggregateParameter
                Get
                    If Me._ValRecOperacional_aicv_W Is Nothing Then
                        Me._ValRecOperacional_aicv_W = Me.TearOff.ValRecOperacional_aicv
                    End If
                    Return Me._ValRecOperacional_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValRecFinanceira_aicv() As AggregateParameter
                Get
                    If Me._ValRecFinanceira_aicv_W Is Nothing Then
                        Me._ValRecFinanceira_aicv_W = Me.TearOff.ValRecFinanceira_aicv
                    End If
                    Return Me._ValRecFinanceira_aicv_W
                End Get
            End Property

            Public ReadOnly Property PorcBaseIRPJ_aicv() As AggregateParameter
                Get
                    If Me._PorcBaseIRPJ_aicv_W Is Nothing Then
                        Me._PorcBaseIRPJ_aicv_W = Me.TearOff.PorcBaseIRPJ_aicv
                    End If
                    Return Me._PorcBaseIRPJ_aicv_W
                End Get
            End Property

            Public ReadOnly Property PorcBaseCSLL_aicv() As AggregateParameter
                Get
                    If Me._PorcBaseCSLL_aicv_W Is Nothing Then
                        Me._PorcBaseCSLL_aicv_W = Me.TearOff.PorcBaseCSLL_aicv
                    End If
                    Return Me._PorcBaseCSLL_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValOutrasReceitas_aicv() As AggregateParameter
                Get
                    If Me._ValOutrasReceitas_aicv_W Is Nothing Then
                        Me._ValOutrasReceitas_aicv_W = Me.TearOff.ValOutrasReceitas_aicv
                    End If
                    Return Me._ValOutrasReceitas_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValBaseIRPJ_aicv() As AggregateParameter
                Get
                    If Me._ValBaseIRPJ_aicv_W Is Nothing Then
                        Me._ValBaseIRPJ_aicv_W = Me.TearOff.ValBaseIRPJ_aicv
                    End If
                    Return Me._ValBaseIRPJ_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValBaseCSLL_aicv() As AggregateParameter
                Get
                    If Me._ValBaseCSLL_aicv_W Is Nothing Then
                        Me._ValBaseCSLL_aicv_W = Me.TearOff.ValBaseCSLL_aicv
                    End If
                    Return Me._ValBaseCSLL_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValExclusao_aicv() As AggregateParameter
                Get
                    If Me._ValExclusao_aicv_W Is Nothing Then
                        Me._ValExclusao_aicv_W = Me.TearOff.ValExclusao_aicv
                    End If
                    Return Me._ValExclusao_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValEstorno_aicv() As AggregateParameter
                Get
                    If Me._ValEstorno_aicv_W Is Nothing Then
                        Me._ValEstorno_aicv_W = Me.TearOff.ValEstorno_aicv
                    End If
                    Return Me._ValEstorno_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValRecOperacionalAcumulada_aicv() As AggregateParameter
                Get
                    If Me._ValRecOperacionalAcumulada_aicv_W Is Nothing Then
                        Me._ValRecOperacionalAcumulada_aicv_W = Me.TearOff.ValRecOperacionalAcumulada_aicv
                    End If
                    Return Me._ValRecOperacionalAcumulada_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValLimiteAcumulado_aicv() As AggregateParameter
                Get
                    If Me._ValLimiteAcumulado_aicv_W Is Nothing Then
                        Me._ValLimiteAcumulado_aicv_W = Me.TearOff.ValLimiteAcumulado_aicv
                    End If
                    Return Me._ValLimiteAcumulado_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValRecOperacionalNormal_aicv() As AggregateParameter
                Get
                    If Me._ValRecOperacionalNormal_aicv_W Is Nothing Then
                        Me._ValRecOperacionalNormal_aicv_W = Me.TearOff.ValRecOperacionalNormal_aicv
                    End If
                    Return Me._ValRecOperacionalNormal_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValRecOperacionalExcedente_aicv() As AggregateParameter
                Get
                    If Me._ValRecOperacionalExcedente_aicv_W Is Nothing Then
                        Me._ValRecOperacionalExcedente_aicv_W = Me.TearOff.ValRecOperacionalExcedente_aicv
                    End If
                    Return Me._ValRecOperacionalExcedente_aicv_W
                End Get
            End Property

            Public ReadOnly Property PorcBaseIRPJExcedente_aicv() As AggregateParameter
                Get
                    If Me._PorcBaseIRPJExcedente_aicv_W Is Nothing Then
                        Me._PorcBaseIRPJExcedente_aicv_W = Me.TearOff.PorcBaseIRPJExcedente_aicv
                    End If
                    Return Me._PorcBaseIRPJExcedente_aicv_W
                End Get
            End Property

            Public ReadOnly Property PorcBaseCSLLExcedente_aicv() As AggregateParameter
                Get
                    If Me._PorcBaseCSLLExcedente_aicv_W Is Nothing Then
                        Me._PorcBaseCSLLExcedente_aicv_W = Me.TearOff.PorcBaseCSLLExcedente_aicv
                    End If
                    Return Me._PorcBaseCSLLExcedente_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValBaseOperacionalNormalIRPJ_aicv() As AggregateParameter
                Get
                    If Me._ValBaseOperacionalNormalIRPJ_aicv_W Is Nothing Then
                        Me._ValBaseOperacionalNormalIRPJ_aicv_W = Me.TearOff.ValBaseOperacionalNormalIRPJ_aicv
                    End If
                    Return Me._ValBaseOperacionalNormalIRPJ_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValBaseOperacionalNormalCSLL_aicv() As AggregateParameter
                Get
                    If Me._ValBaseOperacionalNormalCSLL_aicv_W Is Nothing Then
                        Me._ValBaseOperacionalNormalCSLL_aicv_W = Me.TearOff.ValBaseOperacionalNormalCSLL_aicv
                    End If
                    Return Me._ValBaseOperacionalNormalCSLL_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValBaseOperacionalExcedenteIRPJ_aicv() As AggregateParameter
                Get
                    If Me._ValBaseOperacionalExcedenteIRPJ_aicv_W Is Nothing Then
                        Me._ValBaseOperacionalExcedenteIRPJ_aicv_W = Me.TearOff.ValBaseOperacionalExcedenteIRPJ_aicv
                    End If
                    Return Me._ValBaseOperacionalExcedenteIRPJ_aicv_W
                End Get
            End Property

            Public ReadOnly Property ValBaseOperacionalExcedenteCSLL_aicv() As AggregateParameter
                Get
                    If Me._ValBaseOperacionalExcedenteCSLL_aicv_W Is Nothing Then
                        Me._ValBaseOperacionalExcedenteCSLL_aicv_W = Me.TearOff.ValBaseOperacionalExcedenteCSLL_aicv
                    End If
                    Return Me._ValBaseOperacionalExcedenteCSLL_aicv_W
                End Get
            End Property

            <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

                Public Sub New(ByVal clause As AggregateClause)
                    ' Like the where tear-off, it keeps the clause and reaches the entity through
                    ' the clause's private field.
                    Me._clause = clause
                End Sub

                Public ReadOnly Property Num_aicv() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_aicv, Parameters.Num_aicv)
                        ' Unlike the where tear-off, no QuerySource is passed; the aggregate is
                        ' registered by column only.
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property NumAic_aicv() As AggregateParameter
                    Get
                        ' The variable is named where but holds an AggregateParameter. It is built
                        ' from the column name and parameter only, with no operand argument.
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAic_aicv, Parameters.NumAic_aicv)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Mes_aicv() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mes_aicv, Parameters.Mes_aicv)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValRecOperacional_aicv() As AggregateParameter
                    Get
                        ' Aggregates reuse the filter factories. So an aggregate over a money
                        ' column carries the same adDouble definition with 18 and 2 as a filter on
                        ' that column.
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValRecOperacional_aicv, Parameters.ValRecOperacional_aicv)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValRecFinanceira_aicv() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValRecFinanceira_aicv, Parameters.ValRecFinanceira_aicv)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property PorcBaseIRPJ_aicv() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcBaseIRPJ_aicv, Parameters.PorcBaseIRPJ_aicv)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property PorcBaseCSLL_aicv() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcBaseCSLL_aicv, Parameters.PorcBaseCSLL_aicv)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValOutrasReceitas_aicv() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValOutrasReceitas_aicv, Parameters.ValOutrasReceitas_aicv)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValBaseIRPJ_aicv() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBaseIRPJ_aicv, Parameters.ValBaseIRPJ_aicv)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValBaseCSLL_aicv() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBaseCSLL_aicv, Parameters.ValBaseCSLL_aicv)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValExclusao_aicv() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValExclusao_aicv, Parameters.ValExclusao_aicv)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValEstorno_aicv() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValEstorno_aicv, Parameters.ValEstorno_aicv)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValRecOperacionalAcumulada_aicv() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValRecOperacionalAcumulada_aicv, Parameters.ValRecOperacionalAcumulada_aicv)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValLimiteAcumulado_aicv() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValLimiteAcumulado_aicv, Parameters.ValLimiteAcumulado_aicv)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValRecOperacionalNormal_aicv() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValRecOperacionalNormal_aicv, Parameters.ValRecOperacionalNormal_aicv)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValRecOperacionalExcedente_aicv() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValRecOperacionalExcedente_aicv, Parameters.ValRecOperacionalExcedente_aicv)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property PorcBaseIRPJExcedente_aicv() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcBaseIRPJExcedente_aicv, Parameters.PorcBaseIRPJExcedente_aicv)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property PorcBaseCSLLExcedente_aicv() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcBaseCSLLExcedente_aicv, Parameters.PorcBaseCSLLExcedente_aicv)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValBaseOperacionalNormalIRPJ_aicv() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBaseOperacionalNormalIRPJ_aicv, Parameters.ValBaseOperacionalNormalIRPJ_aicv)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValBaseOperacionalNormalCSLL_aicv() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBaseOperacionalNormalCSLL_aicv, Parameters.ValBaseOperacionalNormalCSLL_aicv)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValBaseOperacionalExcedenteIRPJ_aicv() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBaseOperacionalExcedenteIRPJ_aicv, Parameters.ValBaseOperacionalExcedenteIRPJ_aicv)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValBaseOperacionalExcedenteCSLL_aicv() As AggregateParameter
                    Get
                        ' Last aggregate tear-off. A new column needs one here as well, built from
                        ' its ColumnNames constant and Parameters entry.
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBaseOperacionalExcedenteCSLL_aicv, Parameters.ValBaseOperacionalExcedenteCSLL_aicv)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                ''' <summary>
                ''' Back-reference to the owning clause, as in the where tear-off.
                ''' </summary>
                Private _clause As AggregateClause
            End Class

            ''' <summary>
            ''' Clears the cached parameters and flushes them from Query, for the same reason as
            ''' WhereClauseReset.
            ''' </summary>
            Public Sub AggregateClauseReset()

                ' Same hand-kept list as WhereClauseReset. Each new column needs a line here too,
                ' for the same reason.
                Me._Num_aicv_W = Nothing
                Me._NumAic_aicv_W = Nothing
                Me._Mes_aicv_W = Nothing
                Me._ValRecOperacional_aicv_W = Nothing
                Me._ValRecFinanceira_aicv_W = Nothing
                Me._PorcBaseIRPJ_aicv_W = Nothing
                Me._PorcBaseCSLL_aicv_W = Nothing
                Me._ValOutrasReceitas_aicv_W = Nothing
                Me._ValBaseIRPJ_aicv_W = Nothing
                Me._ValBaseCSLL_aicv_W = Nothing
                Me._ValExclusao_aicv_W = Nothing
                Me._ValEstorno_aicv_W = Nothing
                Me._ValRecOperacionalAcumulada_aicv_W = Nothing
                Me._ValLimiteAcumulado_aicv_W = Nothing
                Me._ValRecOperacionalNormal_aicv_W = Nothing
                Me._ValRecOperacionalExcedente_aicv_W = Nothing
                Me._PorcBaseIRPJExcedente_aicv_W = Nothing
                Me._PorcBaseCSLLExcedente_aicv_W = Nothing
                Me._ValBaseOperacionalNormalIRPJ_aicv_W = Nothing
                Me._ValBaseOperacionalNormalCSLL_aicv_W = Nothing
                Me._ValBaseOperacionalExcedenteIRPJ_aicv_W = Nothing
                Me._ValBaseOperacionalExcedenteCSLL_aicv_W = Nothing
                ' WhereClauseReset and this method each call their own Query flush. So resetting
                ' aggregates never calls FlushWhereParameters.
                Me._entity.Query.FlushAggregateParameters()

            End Sub

            Private _Num_aicv_W As AggregateParameter = Nothing
            Private _NumAic_aicv_W As AggregateParameter = Nothing
            Private _Mes_aicv_W As AggregateParameter = Nothing
            Private _ValRecOperacional_aicv_W As AggregateParameter = Nothing
            Private _ValRecFinanceira_aicv_W As AggregateParameter = Nothing
            Private _PorcBaseIRPJ_aicv_W As AggregateParameter = Nothing
            Private _PorcBaseCSLL_aicv_W As AggregateParameter = Nothing
            Private _ValOutrasReceitas_aicv_W As AggregateParameter = Nothing
            Private _ValBaseIRPJ_aicv_W As AggregateParameter = Nothing
            Private _ValBaseCSLL_aicv_W As AggregateParameter = Nothing
            Private _ValExclusao_aicv_W As AggregateParameter = Nothing
            Private _ValEstorno_aicv_W As AggregateParameter = Nothing
            Private _ValRecOperacionalAcumulada_aicv_W As AggregateParameter = Nothing
            Private _ValLimiteAcumulado_aicv_W As AggregateParameter = Nothing
            Private _ValRecOperacionalNormal_aicv_W As AggregateParameter = Nothing
            Private _ValRecOperacionalExcedente_aicv_W As AggregateParameter = Nothing
            Private _PorcBaseIRPJExcedente_aicv_W As AggregateParameter = Nothing
            Private _PorcBaseCSLLExcedente_aicv_W As AggregateParameter = Nothing
            Private _ValBaseOperacionalNormalIRPJ_aicv_W As AggregateParameter = Nothing
            Private _ValBaseOperacionalNormalCSLL_aicv_W As AggregateParameter = Nothing
            Private _ValBaseOperacionalExcedenteIRPJ_aicv_W As AggregateParameter = Nothing
            Private _ValBaseOperacionalExcedenteCSLL_aicv_W As AggregateParameter = Nothing
            ''' <summary>
            ''' The entity whose Query receives every aggregate this clause registers.
            ''' </summary>
            Private _entity As BusinessEntity
        End Class
    #End Region
    #Region "Ad-Hoc Table Join (Report Writer)"

        ''' <summary>
        ''' Join builder over one JoinParameter. JoinsProxy returns a new JoinClause on every
        ''' lookup, so the _J caches below last only for that instance. The conditions themselves
        ''' live in the JoinParameter's JoinConditions, keyed by column name.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

            ''' <summary>
            ''' Every member of the clause reads or changes this one JoinParameter. So two clauses
            ''' built over it act on the same conditions and result columns.
            ''' </summary>
            Public Sub New(ByVal JParameter As JoinParameter)
                Me._joinparameter = JParameter
            End Sub

            ''' <summary>
            ''' The tear-off wraps the JoinParameter directly, not this clause. So its conditions
            ''' are shared by every JoinClause built over the same parameter.
            ''' </summary>
            Public ReadOnly Property TearOff As TearOffJoinParameter
                Get
                    If _tearOff Is Nothing Then
                       _tearOff = New TearOffJoinParameter(Me._joinparameter)
                    End If

                    Return _tearOff
                End Get
            End Property

            Private _tearOff As TearOffJoinParameter
            Private _joinparameter As JoinParameter

            Public Sub AddResultColumn(ByVal ColumnName As String)
                ' The column name is handed over as given. No brackets or alias are added here.
                Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
            End Sub

            Public Sub ClearResultColumn()
                ' Acts on the shared JoinParameter, so it also affects any other JoinClause built
                ' over the same parameter.
                Me._joinparameter.ClearResultColumnFromJoinedTable()
            End Sub

            ''' <summary>
            ''' Protected, so only this class and derived ones can call it. The dictionary is
            ''' cleared first and then each _J cache, because a cache left set would hand back a
            ''' condition no longer in JoinConditions.
            ''' </summary>
            Protected Sub ClearJoinConditions()
                Me._joinparameter.JoinConditions.Clear()
                Me._Num_aicv_J = Nothing
                Me._NumAic_aicv_J = Nothing
                Me._Mes_aicv_J = Nothing
                Me._ValRecOperacional_aicv_J = Nothing
                Me._ValRecFinanceira_aicv_J = Nothing
                Me._PorcBaseIRPJ_aicv_J = Nothing
                Me._PorcBaseCSLL_aicv_J = Nothing
                Me._ValOutrasReceitas_aicv_J = Nothing
                Me._ValBaseIRPJ_aicv_J = Nothing
                Me._ValBaseCSLL_aicv_J = Nothing
                Me._ValExclusao_aicv_J = Nothing
                Me._ValEstorno_aicv_J = Nothing
                Me._ValRecOperacionalAcumulada_aicv_J = Nothing
                Me._ValLimiteAcumulado_aicv_J = Nothing
                Me._ValRecOperacionalNormal_aicv_J = Nothing
                Me._ValRecOperacionalExcedente_aicv_J = Nothing
                Me._PorcBaseIRPJExcedente_aicv_J = Nothing
                Me._PorcBaseCSLLExcedente_aicv_J = Nothing
                Me._ValBaseOperacionalNormalIRPJ_aicv_J = Nothing
                Me._ValBaseOperacionalNormalCSLL_aicv_J = Nothing
                Me._ValBaseOperacionalExcedenteIRPJ_aicv_J = Nothing
                ' Last cache reset. A column added later needs a line here, as in the where and
                ' aggregate resets.
                Me._ValBaseOperacionalExcedenteCSLL_aicv_J = Nothing
            End Sub

            ''' <summary>
            ''' Returns the join condition for a column, creating it once per key. Without
            ''' FromJoinClause the key is the bare column name. With one, it is "[alias].[column]";
            ''' for example, alias T and Parameters.Mes_aicv give "[T].[Mes_aicv]".
            ''' </summary>
            Public Function AddJoinCondition( _
                        ByVal FromJoinClause As _ApuracaoIRPJCSLLValor.JoinClause, _
                        ByVal ColumnParameter As UAUADODB.Parameter, _
                        Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

                ' Built from the parameter's name. So the key depends on how the parameter is
                ' named, not on ColumnNames.
                Dim columnName As String
                If FromJoinClause Is Nothing Then
                    ' The column name is the parameter name without "@". The cast requires
                    ' ColumnParameter to implement _Parameter, or it throws InvalidCastException.
                    columnName = CType(ColumnParameter, _Parameter).Name.Replace("@", "")
                Else
                    ' Reads JoinedAlias through FromJoinClause's private _joinparameter, which is
                    ' allowed because both objects are of this same class. The alias therefore
                    ' comes from the other clause, not from this one.
                    columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & CType(ColumnParameter, _Parameter).Name.Replace("@", "") & "]"
                End If

                Dim jcond As JoinCondition
                ' An existing key returns the stored condition unchanged, so a second call with
                ' the same column adds nothing. A bare-name key is the same key the TearOff
                ' properties use, so whichever path creates "Mes_aicv" first defines that
                ' condition.
                If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                    ' A stored condition is returned as is. So an Operand passed on this call has
                    ' no effect when the key already exists.
                    jcond = Me._joinparameter.JoinConditions(columnName)
                Else
                    ' Created with no table name, unlike the tear-off conditions, which carry
                    ' "ApuracaoIRPJCSLLValor".
                    jcond = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                    ' Added through the same JoinParameter that the tear-off properties add to.
                    Me._joinparameter.AddJoinCondition(jcond)
                End If

                Return jcond

            End Function

            ''' <summary>
            ''' Cached for this JoinClause instance only. A later lookup through Joins gets a new
            ''' instance, but the tear-off finds the same stored condition by key, so no duplicate
            ''' is added.
            ''' </summary>
            Public ReadOnly Property Num_aicv As JoinCondition
                Get

                    If Me._Num_aicv_J Is Nothing Then
                        ' The tear-off returns an existing condition under the bare key "Num_aicv"
                        ' or creates one. So a condition made earlier by AddJoinCondition with no
                        ' FromJoinClause is picked up here.
                        Me._Num_aicv_J = Me.TearOff.Num_aicv
                    End If

                    Return Me._Num_aicv_J
                End Get
            End Property

            Public ReadOnly Property NumAic_aicv As JoinCondition
                Get

                    If Me._NumAic_aicv_J Is Nothing Then
                        Me._NumAic_aicv_J = Me.TearOff.NumAic_aicv
                    End If

                    Return Me._NumAic_aicv_J
                End Get
            End Property

            Public ReadOnly Property Mes_aicv As JoinCondition
                Get

                    If Me._Mes_aicv_J Is Nothing Then
                        ' If AddJoinCondition created "Mes_aicv" first, this returns that
                        ' condition, with its empty table name and whatever operand it was given.
                        Me._Mes_aicv_J = Me.TearOff.Mes_aicv
                    End If

                    Return Me._Mes_aicv_J
                End Get
            End Property

            Public ReadOnly Property ValRecOperacional_aicv As JoinCondition
                Get

                    If Me._ValRecOperacional_aicv_J Is Nothing Then
                        Me._ValRecOperacional_aicv_J = Me.TearOff.ValRecOperacional_aicv
                    End If

                    Return Me._ValRecOperacional_aicv_J
                End Get
            End Property

            Public ReadOnly Property ValRecFinanceira_aicv As JoinCondition
                Get

                    If Me._ValRecFinanceira_aicv_J Is Nothing Then
                        Me._ValRecFinanceira_aicv_J = Me.TearOff.ValRecFinanceira_aicv
                    End If

                    Return Me._ValRecFinanceira_aicv_J
                End Get
            End Property

            Public ReadOnly Property PorcBaseIRPJ_aicv As JoinCondition
                Get

                    If Me._PorcBaseIRPJ_aicv_J Is Nothing Then
                        Me._PorcBaseIRPJ_aicv_J = Me.TearOff.PorcBaseIRPJ_aicv
                    End If

                    Return Me._PorcBaseIRPJ_aicv_J
                End Get
            End Property

            Public ReadOnly Property PorcBaseCSLL_aicv As JoinCondition
                Get

                    If Me._PorcBaseCSLL_aicv_J Is Nothing Then
                        Me._PorcBaseCSLL_aicv_J = Me.TearOff.PorcBaseCSLL_aicv
                    End If

                    Return Me._PorcBaseCSLL_aicv_J
                End Get
            End Property

            Public ReadOnly Property ValOutrasReceitas_aicv As JoinCondition
                Get

                    If Me._ValOutrasReceitas_aicv_J Is Nothing Then
                        Me._ValOutrasReceitas_aicv_J = Me.TearOff.ValOutrasReceitas_aicv
                    End If

                    Return Me._ValOutrasReceitas_aicv_J
                End Get
            End Property

            Public ReadOnly Property ValBaseIRPJ_aicv As JoinCondition
                Get

                    If Me._ValBaseIRPJ_aicv_J Is Nothing Then
                        Me._ValBaseIRPJ_aicv_J = Me.TearOff.ValBaseIRPJ_aicv
                    End If

                    Return Me._ValBaseIRPJ_aicv_J
                End Get
            End Property

            Public ReadOnly Property ValBaseCSLL_aicv As JoinCondition
                Get

                    If Me._ValBaseCSLL_aicv_J Is Nothing Then
                        Me._ValBaseCSLL_aicv_J = Me.TearOff.ValBaseCSLL_aicv
                    End If

                    Return Me._ValBaseCSLL_aicv_J
                End Get
            End Property

            Public ReadOnly Property ValExclusao_aicv As JoinCondition
                Get

                    If Me._ValExclusao_aicv_J Is Nothing Then
                        Me._ValExclusao_aicv_J = Me.TearOff.ValExclusao_aicv
                    End If

                    Return Me._ValExclusao_aicv_J
                End Get
            End Property

            Public ReadOnly Property ValEstorno_aicv As JoinCondition
                Get

                    If Me._ValEstorno_aicv_J Is Nothing Then
                        Me._ValEstorno_aicv_J = Me.TearOff.ValEstorno_aicv
                    End If

                    Return Me._ValEstorno_aicv_J
                End Get
            End Property

            Public ReadOnly Property ValRecOperacionalAcumulada_aicv As JoinCondition
                Get

                    If Me._ValRecOperacionalAcumulada_aicv_J Is Nothing Then
                        Me._ValRecOperacionalAcumulada_aicv_J = Me.TearOff.ValRecOperacionalAcumulada_aicv
                    End If

                    Return Me._ValRecOperacionalAcumulada_aicv_J
                End Get
            End Property

            Public ReadOnly Property ValLimiteAcumulado_aicv As JoinCondition
                Get

                    If Me._ValLimiteAcumulado_aicv_J Is Nothing Then
                        Me._ValLimiteAcumulado_aicv_J = Me.TearOff.ValLimiteAcumulado_aicv
                    End If

                    Return Me._ValLimiteAcumulado_aicv_J
                End Get
            End Property

            Public ReadOnly Property ValRecOperacionalNormal_aicv As JoinCondition
                Get

                    If Me._ValRecOperacionalNormal_aicv_J Is Nothing Then
                        Me._ValRecOperacionalNormal_aicv_J = Me.TearOff.ValRecOperacionalNormal_aicv
                    End If

                    Return Me._ValRecOperacionalNormal_aicv_J
                End Get
            End Property

            Public ReadOnly Property ValRecOperacionalExcedente_aicv As JoinCondition
                Get

                    If Me._ValRecOperacionalExcedente_aicv_J Is Nothing Then
                        Me._ValRecOperacionalExcedente_aicv_J = Me.TearOff.ValRecOperacionalExcedente_aicv
                    End If

                    Return Me._ValRecOperacionalExcedente_aicv_J
                End Get
            End Property

            Public ReadOnly Property PorcBaseIRPJExcedente_aicv As JoinCondition
                Get

                    If Me._PorcBaseIRPJExcedente_aicv_J Is Nothing Then
                        Me._PorcBaseIRPJExcedente_aicv_J = Me.TearOff.PorcBaseIRPJExcedente_aicv
                    End If

                    Return Me._PorcBaseIRPJExcedente_aicv_J
                End Get
            End Property

            Public ReadOnly Property PorcBaseCSLLExcedente_aicv As JoinCondition
                Get

                    If Me._PorcBaseCSLLExcedente_aicv_J Is Nothing Then
                        Me._PorcBaseCSLLExcedente_aicv_J = Me.TearOff.PorcBaseCSLLExcedente_aicv
                    End If

                    Return Me._PorcBaseCSLLExcedente_aicv_J
                End Get
            End Property

            Public ReadOnly Property ValBaseOperacionalNormalIRPJ_aicv As JoinCondition
                Get

                    If Me._ValBaseOperacionalNormalIRPJ_aicv_J Is Nothing Then
                        Me._ValBaseOperacionalNormalIRPJ_aicv_J = Me.TearOff.ValBaseOperacionalNormalIRPJ_aicv
                    End If

                    Return Me._ValBaseOperacionalNormalIRPJ_aicv_J
                End Get
            End Property

            Public ReadOnly Property ValBaseOperacionalNormalCSLL_aicv As JoinCondition
                Get

                    If Me._ValBaseOperacionalNormalCSLL_aicv_J Is Nothing Then
                        Me._ValBaseOperacionalNormalCSLL_aicv_J = Me.TearOff.ValBaseOperacionalNormalCSLL_aicv
                    End If

                    Return Me._ValBaseOperacionalNormalCSLL_aicv_J
                End Get
            End Property

            Public ReadOnly Property ValBaseOperacionalExcedenteIRPJ_aicv As JoinCondition
                Get

                    If Me._ValBaseOperacionalExcedenteIRPJ_aicv_J Is Nothing Then
                        Me._ValBaseOperacionalExcedenteIRPJ_aicv_J = Me.TearOff.ValBaseOperacionalExcedenteIRPJ_aicv
                    End If

                    Return Me._ValBaseOperacionalExcedenteIRPJ_aicv_J
                End Get
            End Property

            Public ReadOnly Property ValBaseOperacionalExcedenteCSLL_aicv As JoinCondition
                Get

                    If Me._ValBaseOperacionalExcedenteCSLL_aicv_J Is Nothing Then
                        Me._ValBaseOperacionalExcedenteCSLL_aicv_J = Me.TearOff.ValBaseOperacionalExcedenteCSLL_aicv
                    End If

                    ' Last cached join property. The twenty-two _J fields below back them all.
                    Return Me._ValBaseOperacionalExcedenteCSLL_aicv_J
                End Get
            End Property

            ''' <summary>
            ''' Keeps no caches of its own and checks the JoinConditions dictionary on every read.
            ''' So its answers stay correct after ClearJoinConditions.
            ''' </summary>
            <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

                Public Sub New(ByVal clause As JoinParameter)
                    ' The field is named _clause but holds the JoinParameter itself.
                    Me._clause = clause
                End Sub

                Public ReadOnly Property Num_aicv() As JoinCondition
                    Get
                        ' Looks up by bare column name first, so repeated reads never add a second
                        ' condition for the same column.
                        If Me._clause.JoinConditions.ContainsKey("Num_aicv") Then
                            ' A match returns at once. So the Equal operand below applies only
                            ' when the condition is first created.
                            Return Me._clause.JoinConditions("Num_aicv")
                        Else
                            ' The last argument names the table and repeats QuerySource as a
                            ' literal; keep the two in step.
                            Dim where As JoinCondition = New JoinCondition("Num_aicv", Parameters.Num_aicv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLValor")
                            ' Added through the JoinParameter. The bare key checked above is the
                            ' same text passed as the condition's column name.
                            Me._clause.AddJoinCondition(where)
                            Return where
                        End If
                    End Get
                End Property

                Public ReadOnly Property NumAic_aicv() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("NumAic_aicv") Then
                            Return Me._clause.JoinConditions("NumAic_aicv")
                        Else
                            Dim where As JoinCondition = New JoinCondition("NumAic_aicv", Parameters.NumAic_aicv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLValor")
                            Me._clause.AddJoinCondition(where)
                            Return where
                        End If
                    End Get
                End Property

                Public ReadOnly Property Mes_aicv() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("Mes_aicv") Then
                            Return Me._clause.JoinConditions("Mes_aicv")
                        Else
                            Dim where As JoinCondition = New JoinCondition("Mes_aicv", Parameters.Mes_aicv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLValor")
                            Me._clause.AddJoinCondition(where)
                            Return where
                        End If
                    End Get
                End Property

                Public ReadOnly Property ValRecOperacional_aicv() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("ValRecOperacional_aicv") Then
                            Return Me._clause.JoinConditions("ValRecOperacional_aicv")
                        Else
                            ' A money column joins on equality of Double values. So only rows
                            ' whose stored values are exactly equal match.
                            Dim where As JoinCondition = New JoinCondition("ValRecOperacional_aicv", Parameters.ValRecOperacional_aicv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLValor")
                            Me._clause.AddJoinCondition(where)
                            Return where
                        End If
                    End Get
                End Property

                Public ReadOnly Property ValRecFinanceira_aicv() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("ValRecFinanceira_aicv") Then
                            Return Me._clause.JoinConditions("ValRecFinanceira_aicv")
                        Else
                            Dim where As JoinCondition = New JoinCondition("ValRecFinanceira_aicv", Parameters.ValRecFinanceira_aicv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLValor")
                            Me._clause.AddJoinCondition(where)
                            Return where
                        End If
                    End Get
                End Property

                Public ReadOnly Property PorcBaseIRPJ_aicv() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("PorcBaseIRPJ_aicv") Then
                            Return Me._clause.JoinConditions("PorcBaseIRPJ_aicv")
                        Else
                            Dim where As JoinCondition = New JoinCondition("PorcBaseIRPJ_aicv", Parameters.PorcBaseIRPJ_aicv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLValor")
                            Me._clause.AddJoinCondition(where)
                            Return where
                        End If
                    End Get
                End Property

                Public ReadOnly Property PorcBaseCSLL_aicv() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("PorcBaseCSLL_aicv") Then
                            Return Me._clause.JoinConditions("PorcBaseCSLL_aicv")
                        Else
                            Dim where As JoinCondition = New JoinCondition("PorcBaseCSLL_aicv", Parameters.PorcBaseCSLL_aicv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLValor")
                            Me._clause.AddJoinCondition(where)
                            Return where
                        End If
                    End Get
                End Property

                Public ReadOnly Property ValOutrasReceitas_aicv() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("ValOutrasReceitas_aicv") Then
                            Return Me._clause.JoinConditions("ValOutrasReceitas_aicv")
                        Else
                            Dim where As JoinCondition = New JoinCondition("ValOutrasReceitas_aicv", Parameters.ValOutrasReceitas_aicv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLValor")
                            Me._clause.AddJoinCondition(where)
                            Return where
                        End If
                    End Get
                End Property

                Public ReadOnly Property ValBaseIRPJ_aicv() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("ValBaseIRPJ_aicv") Then
                            Return Me._clause.JoinConditions("ValBaseIRPJ_aicv")
                        Else
                            Dim where As JoinCondition = New JoinCondition("ValBaseIRPJ_aicv", Parameters.ValBaseIRPJ_aicv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLValor")
                            Me._clause.AddJoinCondition(where)
                            Return where
                        End If
                    End Get
                End Property

                Public ReadOnly Property ValBaseCSLL_aicv() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("ValBaseCSLL_aicv") Then
                            Return Me._clause.JoinConditions("ValBaseCSLL_aicv")
                        Else
                            Dim where As JoinCondition = New JoinCondition("ValBaseCSLL_aicv", Parameters.ValBaseCSLL_aicv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLValor")
                            Me._clause.AddJoinCondition(where)
                            Return where
                        End If
                    End Get
                End Property

                Public ReadOnly Property ValExclusao_aicv() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("ValExclusao_aicv") Then
                            Return Me._clause.JoinConditions("ValExclusao_aicv")
                        Else
                            Dim where As JoinCondition = New JoinCondition("ValExclusao_aicv", Parameters.ValExclusao_aicv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLValor")
                            Me._clause.AddJoinCondition(where)
                            Return where
                        End If
                    End Get
                End Property

                Public ReadOnly Property ValEstorno_aicv() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("ValEstorno_aicv") Then
                            Return Me._clause.JoinConditions("ValEstorno_aicv")
                        Else
                            Dim where As JoinCondition = New JoinCondition("ValEstorno_aicv", Parameters.ValEstorno_aicv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLValor")
                            Me._clause.AddJoinCondition(where)
                            Return where
                        End If
                    End Get
                End Property

                Public ReadOnly Property ValRecOperacionalAcumulada_aicv() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("ValRecOperacionalAcumulada_aicv") Then
                            Return Me._clause.JoinConditions("ValRecOperacionalAcumulada_aicv")
                        Else
                            Dim where As JoinCondition = New JoinCondition("ValRecOperacionalAcumulada_aicv", Parameters.ValRecOperacionalAcumulada_aicv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLValor")
                            Me._clause.AddJoinCondition(where)
                            Return where
                        End If
                    End Get
                End Property

                Public ReadOnly Property ValLimiteAcumulado_aicv() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("ValLimiteAcumulado_aicv") Then
                            Return Me._clause.JoinConditions("ValLimiteAcumulado_aicv")
                        Else
                            Dim where As JoinCondition = New JoinCondition("ValLimiteAcumulado_aicv", Parameters.ValLimiteAcumulado_aicv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLValor")
                            Me._clause.AddJoinCondition(where)
                            Return where
                        End If
                    End Get
                End Property

                Public ReadOnly Property ValRecOperacionalNormal_aicv() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("ValRecOperacionalNormal_aicv") Then
                            Return Me._clause.JoinConditions("ValRecOperacionalNormal_aicv")
                        Else
                            Dim where As JoinCondition = New JoinCondition("ValRecOperacionalNormal_aicv", Parameters.ValRecOperacionalNormal_aicv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLValor")
                            Me._clause.AddJoinCondition(where)
                            Return where
                        End If
                    End Get
                End Property

                Public ReadOnly Property ValRecOperacionalExcedente_aicv() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("ValRecOperacionalExcedente_aicv") Then
                            Return Me._clause.JoinConditions("ValRecOperacionalExcedente_aicv")
                        Else
                            Dim where As JoinCondition = New JoinCondition("ValRecOperacionalExcedente_aicv", Parameters.ValRecOperacionalExcedente_aicv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLValor")
                            Me._clause.AddJoinCondition(where)
                            Return where
                        End If
                    End Get
                End Property

                Public ReadOnly Property PorcBaseIRPJExcedente_aicv() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("PorcBaseIRPJExcedente_aicv") Then
                            Return Me._clause.JoinConditions("PorcBaseIRPJExcedente_aicv")
                        Else
                            Dim where As JoinCondition = New JoinCondition("PorcBaseIRPJExcedente_aicv", Parameters.PorcBaseIRPJExcedente_aicv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLValor")
                            Me._clause.AddJoinCondition(where)
                            Return where
                        End If
                    End Get
                End Property

                Public ReadOnly Property PorcBaseCSLLExcedente_aicv() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("PorcBaseCSLLExcedente_aicv") Then
                            Return Me._clause.JoinConditions("PorcBaseCSLLExcedente_aicv")
                        Else
                            Dim where As JoinCondition = New JoinCondition("PorcBaseCSLLExcedente_aicv", Parameters.PorcBaseCSLLExcedente_aicv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLValor")
                            Me._clause.AddJoinCondition(where)
                            Return where
                        End If
                    End Get
                End Property

                Public ReadOnly Property ValBaseOperacionalNormalIRPJ_aicv() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("ValBaseOperacionalNormalIRPJ_aicv") Then
                            Return Me._clause.JoinConditions("ValBaseOperacionalNormalIRPJ_aicv")
                        Else
                            Dim where As JoinCondition = New JoinCondition("ValBaseOperacionalNormalIRPJ_aicv", Parameters.ValBaseOperacionalNormalIRPJ_aicv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLValor")
                            Me._clause.AddJoinCondition(where)
                            Return where
                        End If
                    End Get
                End Property

                Public ReadOnly Property ValBaseOperacionalNormalCSLL_aicv() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("ValBaseOperacionalNormalCSLL_aicv") Then
                            Return Me._clause.JoinConditions("ValBaseOperacionalNormalCSLL_aicv")
                        Else
                            Dim where As JoinCondition = New JoinCondition("ValBaseOperacionalNormalCSLL_aicv", Parameters.ValBaseOperacionalNormalCSLL_aicv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLValor")
                            Me._clause.AddJoinCondition(where)
                            Return where
                        End If
                    End Get
                End Property

                Public ReadOnly Property ValBaseOperacionalExcedenteIRPJ_aicv() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("ValBaseOperacionalExcedenteIRPJ_aicv") Then
                            Return Me._clause.JoinConditions("ValBaseOperacionalExcedenteIRPJ_aicv")
                        Else
                            Dim where As JoinCondition = New JoinCondition("ValBaseOperacionalExcedenteIRPJ_aicv", Parameters.ValBaseOperacionalExcedenteIRPJ_aicv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLValor")
                            Me._clause.AddJoinCondition(where)
                            Return where
                        End If
                    End Get
                End Property

                Public ReadOnly Property ValBaseOperacionalExcedenteCSLL_aicv() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("ValBaseOperacionalExcedenteCSLL_aicv") Then
                            Return Me._clause.JoinConditions("ValBaseOperacionalExcedenteCSLL_aicv")
                        Else
                            ' Last join tear-off. Its key and table literal are written out like
                            ' the others, not taken from ColumnNames or QuerySource.
                            Dim where As JoinCondition = New JoinCondition("ValBaseOperacionalExcedenteCSLL_aicv", Parameters.ValBaseOperacionalExcedenteCSLL_aicv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLValor")
                            Me._clause.AddJoinCondition(where)
                            Return where
                        End If
                    End Get
                End Property


                ''' <summary>
                ''' The JoinParameter this tear-off reads and adds to, set once in the constructor.
                ''' </summary>
                Private _clause As JoinParameter
            End Class

            Private _Num_aicv_J As JoinCondition = Nothing
            Private _NumAic_aicv_J As JoinCondition = Nothing
            Private _Mes_aicv_J As JoinCondition = Nothing
            Private _ValRecOperacional_aicv_J As JoinCondition = Nothing
            Private _ValRecFinanceira_aicv_J As JoinCondition = Nothing
            Private _PorcBaseIRPJ_aicv_J As JoinCondition = Nothing
            Private _PorcBaseCSLL_aicv_J As JoinCondition = Nothing
            Private _ValOutrasReceitas_aicv_J As JoinCondition = Nothing
            Private _ValBaseIRPJ_aicv_J As JoinCondition = Nothing
            Private _ValBaseCSLL_aicv_J As JoinCondition = Nothing
            Private _ValExclusao_aicv_J As JoinCondition = Nothing
            Private _ValEstorno_aicv_J As JoinCondition = Nothing
            Private _ValRecOperacionalAcumulada_aicv_J As JoinCondition = Nothing
            Private _ValLimiteAcumulado_aicv_J As JoinCondition = Nothing
            Private _ValRecOperacionalNormal_aicv_J As JoinCondition = Nothing
            Private _ValRecOperacionalExcedente_aicv_J As JoinCondition = Nothing
            Private _PorcBaseIRPJExcedente_aicv_J As JoinCondition = Nothing
            Private _PorcBaseCSLLExcedente_aicv_J As JoinCondition = Nothing
            Private _ValBaseOperacionalNormalIRPJ_aicv_J As JoinCondition = Nothing
            Private _ValBaseOperacionalNormalCSLL_aicv_J As JoinCondition = Nothing
            Private _ValBaseOperacionalExcedenteIRPJ_aicv_J As JoinCondition = Nothing
            Private _ValBaseOperacionalExcedenteCSLL_aicv_J As JoinCondition = Nothing
        End Class

        ''' <summary>
        ''' The proxy is created and handed to Query.SetJoins once. Later reads return the same
        ''' list, so joins added through it stay attached to this entity's query.
        ''' </summary>
        Private _joins As JoinsProxy = Nothing
        ''' <summary>
        ''' Read-only, so the proxy handed to Query cannot be swapped for another from outside this
        ''' class.
        ''' </summary>
        Public ReadOnly Property Joins() As JoinsProxy
            Get
                If _joins Is Nothing Then
                    ' Created only on first read. An entity that never reads Joins never calls
                    ' SetJoins.
                    _joins = New JoinsProxy()
                    MyBase.Query.SetJoins(_joins)
                End If

                Return _joins
            End Get
        End Property

        ''' <summary>
        ''' Inherits the list behaviour of ListJoinsParameter and adds only a typed indexer by
        ''' alias.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
            Inherits ListJoinsParameter

            ''' <summary>
            ''' An unknown alias returns Nothing rather than throwing, so callers must test the
            ''' result before reading a column from it.
            ''' </summary>
            Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As _ApuracaoIRPJCSLLValor.JoinClause
                Get
                    ' Contains is checked first, so MyBase.Item is read only for an alias the list
                    ' holds.
                    If MyBase.Contains(JoinedAlias) Then
                        ' A new JoinClause per call, so its _J caches are not shared across
                        ' lookups of the same alias.
                        Return New _ApuracaoIRPJCSLLValor.JoinClause(MyBase.Item(JoinedAlias))
                    Else
                        Return Nothing
                    End If
                End Get
            End Property
        End Class
    #End Region

    ''' <summary>
    ''' Only builds the command; nothing here opens a connection or executes it. Each call returns a
    ''' new command with new parameter objects.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' Built on each call with its own parameter collection.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        ' Column names and placeholders go into two builders filled in one loop. So each name and
        ' its "?" are appended in the same pass.
        Dim columns As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim values As System.Text.StringBuilder = New System.Text.StringBuilder

        ' Set before the parameters and the text, since the text is plain SQL and not a table or
        ' procedure name.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Must run before the loop, which reads cmd.Parameters. With an empty collection both
        ' builders would stay empty, and ToString(0, Length - 1) would be given a length of -1.
        Me.CreateParameters(cmd)

        ' Typed as the Parameter interface, so each item from the collection can be read by Name
        ' in the loop.
        Dim param As UAUADODB.Parameter

        ' The loop walks the parameters in the order CreateParameters appended them, so the column
        ' list and the VALUES placeholders come out in binding order.
        For Each param In cmd.Parameters
            ' Num_aicv is the identity column, so it is left out of the column and value lists.
            ' SQL Server rejects explicit values for an identity column unless IDENTITY_INSERT is
            ' on. The comparison is by name, "@Num_aicv", taken from a newly built parameter.
            If param.Name = Parameters.Num_aicv.Name Then Continue For
            ' Brackets let a column name be used even if it matches a SQL Server reserved word.
            ' Each name is wrapped and followed by a comma, and the last comma is trimmed later.
            columns.Append("[")
            ' The column name is the parameter name without "@". So every parameter in Parameters
            ' must be named "@" plus its exact column name; for example "@Mes_aicv" becomes
            ' [Mes_aicv].
            columns.Append(param.Name.Replace("@", ""))
            columns.Append("],")
            ' One positional placeholder per column; with the 21 non-key columns, VALUES holds 21
            ' question marks.
            values.Append("?,")
        Next

        Dim p As UAUADODB.Parameter

        p = New UAUADODB.ParameterClass

        ' Marking the key as output lets the value selected by SCOPE_IDENTITY come back on the
        ' command after execution. It stays in the parameter collection even though the INSERT
        ' column list skips it.
        cmd.Parameters.Item(Parameters.Num_aicv.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' The statement runs as one batch: the INSERT with one "?" per column, then SELECT ? =
        ' SCOPE_IDENTITY(), whose placeholder is bound to the output Num_aicv parameter. ADO binds
        ' "?" by position. The 21 placeholders in VALUES take the first 21 parameters and the
        ' final "?" takes the 22nd. That only works because CreateParameters appends Num_aicv
        ' last. SCOPE_IDENTITY returns the identity made in this scope, so a trigger inserting
        ' into another identity table does not change the key returned here. ToString(0, Length -
        ' 1) drops the trailing comma from both lists.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1), "?")

        ' The output direction on Num_aicv is the only direction this method changes. Every other
        ' parameter keeps the direction CriaADODBAParameter gave it.
        Return cmd

    End Function

    ''' <summary>
    ''' Like the insert, this only builds the command, with new parameters from CreateParameters on
    ''' each call.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' The update text comes from GetSQLUpdate, given this command's parameters, which is the
        ' same list the insert uses.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        ' Unlike the insert, no parameter direction is changed and no SCOPE_IDENTITY select is
        ' added. The key remains in the collection as its last parameter.
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim wherePrimaryKey As System.Text.StringBuilder = New System.Text.StringBuilder
        ' A new command per call, so a delete never reuses parameters from an earlier insert or
        ' update.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Only the key is bound; deleting a row needs no other column value.
        cmd.Parameters.Append(_ApuracaoIRPJCSLLValor.Parameters.Num_aicv)

        ' The parameter declarations are written into CommandText first, and the DELETE is
        ' appended after them with &=. Assigning with = on the next line would discard the
        ' declarations.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        With cmd
        ' The table name is bracketed here as in the load by key and the insert, so QuerySource is
        ' treated as an identifier in all three.
        .CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        End With

        ' Returned with the declarations first and the DELETE after them, as a single batch text.
        Return cmd
    End Function

    ''' <summary>
    ''' Appends one parameter per column. The insert and update commands are both built from this
    ''' list, so its order is the order values are bound in.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' The order starts here, and the insert's column list follows it. For example, the list
        ' begins [NumAic_aicv],[Mes_aicv],[ValRecOperacional_aicv]. Swapping two lines changes the
        ' list and the binding together, so the two stay matched.
        cmd.Parameters.Append(_ApuracaoIRPJCSLLValor.Parameters.NumAic_aicv)
        cmd.Parameters.Append(_ApuracaoIRPJCSLLValor.Parameters.Mes_aicv)
        cmd.Parameters.Append(_ApuracaoIRPJCSLLValor.Parameters.ValRecOperacional_aicv)
        cmd.Parameters.Append(_ApuracaoIRPJCSLLValor.Parameters.ValRecFinanceira_aicv)
        cmd.Parameters.Append(_ApuracaoIRPJCSLLValor.Parameters.PorcBaseIRPJ_aicv)
        cmd.Parameters.Append(_ApuracaoIRPJCSLLValor.Parameters.PorcBaseCSLL_aicv)
        cmd.Parameters.Append(_ApuracaoIRPJCSLLValor.Parameters.ValOutrasReceitas_aicv)
        cmd.Parameters.Append(_ApuracaoIRPJCSLLValor.Parameters.ValBaseIRPJ_aicv)
        cmd.Parameters.Append(_ApuracaoIRPJCSLLValor.Parameters.ValBaseCSLL_aicv)
        cmd.Parameters.Append(_ApuracaoIRPJCSLLValor.Parameters.ValExclusao_aicv)
        ' ValEstorno_aicv is parameter 11 of 22, bound with its own 6 rather than 2.
        cmd.Parameters.Append(_ApuracaoIRPJCSLLValor.Parameters.ValEstorno_aicv)
        cmd.Parameters.Append(_ApuracaoIRPJCSLLValor.Parameters.ValRecOperacionalAcumulada_aicv)
        cmd.Parameters.Append(_ApuracaoIRPJCSLLValor.Parameters.ValLimiteAcumulado_aicv)
        cmd.Parameters.Append(_ApuracaoIRPJCSLLValor.Parameters.ValRecOperacionalNormal_aicv)
        cmd.Parameters.Append(_ApuracaoIRPJCSLLValor.Parameters.ValRecOperacionalExcedente_aicv)
        cmd.Parameters.Append(_ApuracaoIRPJCSLLValor.Parameters.PorcBaseIRPJExcedente_aicv)
        cmd.Parameters.Append(_ApuracaoIRPJCSLLValor.Parameters.PorcBaseCSLLExcedente_aicv)
        cmd.Parameters.Append(_ApuracaoIRPJCSLLValor.Parameters.ValBaseOperacionalNormalIRPJ_aicv)
        cmd.Parameters.Append(_ApuracaoIRPJCSLLValor.Parameters.ValBaseOperacionalNormalCSLL_aicv)
        cmd.Parameters.Append(_ApuracaoIRPJCSLLValor.Parameters.ValBaseOperacionalExcedenteIRPJ_aicv)
        ' Parameter 21, the last column before the key. The insert's VALUES list ends with its
        ' placeholder.
        cmd.Parameters.Append(_ApuracaoIRPJCSLLValor.Parameters.ValBaseOperacionalExcedenteCSLL_aicv)
        ' Num_aicv must stay the last parameter. The insert text ends with a lone "?" for the new
        ' identity, and placeholders are bound by position. New columns go above this line. Each
        ' also needs matching entries in Parameters, ColumnNames,
        ' ApuracaoIRPJCSLLValorColumnNames, MyFields and the typed and string properties.
        cmd.Parameters.Append(_ApuracaoIRPJCSLLValor.Parameters.Num_aicv)

    End Sub

    ''' <summary>
    ''' The key has one column. The name returned must match ColumnNames.Num_aicv and
    ''' GetIdentityField.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' pk(0) declares an array with one element at index 0, because a VB array bound gives the
        ' upper index, not the length.
        Dim pk(0) As String
        pk(0) = "Num_aicv"
        Return pk
    End Function

    ''' <summary>
    ''' The identity column is also the key, which is why the insert leaves it out and reads it back
    ''' through SCOPE_IDENTITY.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        ' Same literal as GetPrimaryKeyFields and ColumnNames.Num_aicv, written out again here
        ' rather than taken from the constant.
        Return "Num_aicv"
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward, so reaching row n
    ''' costs n moves. Index 0 or a negative Index lands on the first row. With RowCount 5, Item(3)
    ''' makes three moves and stops on the fourth row. Item(7) makes four moves and leaves the
    ''' cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' RowCount is read from the base on each call. So the index is compared with the rows
        ' loaded at that moment.
        If Index < MyBase.RowCount Then
            If Index > 0 Then
                MyBase.Rewind()
                ' 0 To Index - 1 runs Index times. For example, Index 1 makes one move and stops
                ' on the second row.
                For i As Integer = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            Else
                ' Index 0 and every negative index end here, on the first row after the rewind.
                MyBase.Rewind()
            End If
        Else
            ' An index at or past RowCount steps over every row instead of raising an error.
            MyBase.Rewind()
            ' 0 To RowCount - 2 runs RowCount - 1 times. With RowCount 1 it runs no times, and
            ' with RowCount 0 the range 0 To -2 is empty, so the body never runs.
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Throw on its own rethrows the caught exception with its stack trace intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objApuracaoIRPJCSLLValorInfo As ApuracaoIRPJCSLLValorInfo)
        ' Called first by AddNew(info), Insert and Alter. So all three share whatever checks
        ' ValidaDadosNotNull makes.
        Try
            ValidaDadosNotNull(objApuracaoIRPJCSLLValorInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_aicv As Integer)
    End Sub

    ''' <summary>
    ''' Any text left in strMensagem is raised as one ExceptionValoresInvalidos with an empty first
    ''' argument.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objApuracaoIRPJCSLLValorInfo As ApuracaoIRPJCSLLValorInfo)
        Dim strMensagem As String = ""
        Try
            If strMensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", strMensagem)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so invalid data never adds a row. With rows loaded, a row with the same key
    ''' is reused and overwritten instead of adding a duplicate. With no rows loaded, a new row is
    ''' always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objApuracaoIRPJCSLLValorInfo As ApuracaoIRPJCSLLValorInfo)
        ' The Try only rethrows. An exception from validation, the search or any setter reaches
        ' the caller, and setters that already ran keep the values they stored.
        Try
            ValidaDados(objApuracaoIRPJCSLLValorInfo)
            If MyBase.RowCount <> 0 Then
                ' Positions DefaultView on the matching row; EOF afterwards means no loaded row
                ' has that key.
                MyBase.FindByPrimaryKey(objApuracaoIRPJCSLLValorInfo)
                ' DefaultView must be a RecordsetClass, or this cast throws InvalidCastException.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' Reached only when no loaded row has the key. On a match the cursor stays on
                    ' the found row, and the copying below overwrites that row.
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Num_aicv is not copied. An overwritten row keeps its own key, and a new row gets one
            ' from the identity column on insert.
            NumAic_aicv = objApuracaoIRPJCSLLValorInfo.NumAic_aicv
            Mes_aicv = objApuracaoIRPJCSLLValorInfo.Mes_aicv
            ValRecOperacional_aicv = objApuracaoIRPJCSLLValorInfo.ValRecOperacional_aicv
            ValRecFinanceira_aicv = objApuracaoIRPJCSLLValorInfo.ValRecFinanceira_aicv
            PorcBaseIRPJ_aicv = objApuracaoIRPJCSLLValorInfo.PorcBaseIRPJ_aicv
            PorcBaseCSLL_aicv = objApuracaoIRPJCSLLValorInfo.PorcBaseCSLL_aicv
            ValOutrasReceitas_aicv = objApuracaoIRPJCSLLValorInfo.ValOutrasReceitas_aicv
            ValBaseIRPJ_aicv = objApuracaoIRPJCSLLValorInfo.ValBaseIRPJ_aicv
            ValBaseCSLL_aicv = objApuracaoIRPJCSLLValorInfo.ValBaseCSLL_aicv
            ValExclusao_aicv = objApuracaoIRPJCSLLValorInfo.ValExclusao_aicv
            ValEstorno_aicv = objApuracaoIRPJCSLLValorInfo.ValEstorno_aicv
            ValRecOperacionalAcumulada_aicv = objApuracaoIRPJCSLLValorInfo.ValRecOperacionalAcumulada_aicv
            ValLimiteAcumulado_aicv = objApuracaoIRPJCSLLValorInfo.ValLimiteAcumulado_aicv
            ValRecOperacionalNormal_aicv = objApuracaoIRPJCSLLValorInfo.ValRecOperacionalNormal_aicv
            ValRecOperacionalExcedente_aicv = objApuracaoIRPJCSLLValorInfo.ValRecOperacionalExcedente_aicv
            PorcBaseIRPJExcedente_aicv = objApuracaoIRPJCSLLValorInfo.PorcBaseIRPJExcedente_aicv
            PorcBaseCSLLExcedente_aicv = objApuracaoIRPJCSLLValorInfo.PorcBaseCSLLExcedente_aicv
            ValBaseOperacionalNormalIRPJ_aicv = objApuracaoIRPJCSLLValorInfo.ValBaseOperacionalNormalIRPJ_aicv
            ValBaseOperacionalNormalCSLL_aicv = objApuracaoIRPJCSLLValorInfo.ValBaseOperacionalNormalCSLL_aicv
            ValBaseOperacionalExcedenteIRPJ_aicv = objApuracaoIRPJCSLLValorInfo.ValBaseOperacionalExcedenteIRPJ_aicv
            ' Last copied column. A new column needs a line here and a matching one in
            ' GetInfoData.
            ValBaseOperacionalExcedenteCSLL_aicv = objApuracaoIRPJCSLLValorInfo.ValBaseOperacionalExcedenteCSLL_aicv
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then inserts through the base and returns the key.
    ''' </summary>
    Public Overloads Function Insert(ByVal objApuracaoIRPJCSLLValorInfo As ApuracaoIRPJCSLLValorInfo) As Integer
        Try
            ' Validation runs before MyBase.Insert. So a failed check reaches the caller before
            ' anything is handed to the base.
            ValidaDados(objApuracaoIRPJCSLLValorInfo)
            MyBase.Insert(objApuracaoIRPJCSLLValorInfo)
            ' The returned number is whatever Num_aicv holds on the info object once MyBase.Insert
            ' returns. Reading it before that call would return the caller's own input.
            Return objApuracaoIRPJCSLLValorInfo.Num_aicv
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates before the base update, so data that fails validation is never written.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objApuracaoIRPJCSLLValorInfo As ApuracaoIRPJCSLLValorInfo)
        Try
            ValidaDados(objApuracaoIRPJCSLLValorInfo)
            ' The info object is passed to the base as is. Which row it updates is decided there,
            ' not in this method.
            MyBase.Alter(objApuracaoIRPJCSLLValorInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the key and hands it to the other overload. The remaining
    ''' fields keep their defaults and are not needed to delete.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_aicv As Integer)
        Try
            ValidaDELETE(Num_aicv)
            Dim objInfo As New ApuracaoIRPJCSLLValorInfo()
            objInfo.Num_aicv = Num_aicv
            ' Going through the info overload means a delete by number also removes the matching
            ' loaded row, exactly as a delete by info object does.
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal objApuracaoIRPJCSLLValorInfo As ApuracaoIRPJCSLLValorInfo)
        Dim objApuracaoIRPJCSLLValor As New ApuracaoIRPJCSLLValor()
        Try
            ValidaDELETE(objApuracaoIRPJCSLLValorInfo.Num_aicv)
            ' The database delete runs first; if it throws, the loaded rows and the cursor stay
            ' untouched.
            MyBase.Delete(objApuracaoIRPJCSLLValorInfo)
            ' With no rows loaded there is nothing to remove from memory. So only the database
            ' delete happens.
            If MyBase.RowCount <> 0 Then
                ' Position and filter are saved because FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro puts them back after the loaded copy is removed.
                MyBase.ArmazenarPosicaoEFiltro()
                ' The search uses a fresh object that carries only the key, not the caller's
                ' object. So the caller's other field values play no part in the search.
                Dim objInfo As New ApuracaoIRPJCSLLValorInfo()
                objInfo.Num_aicv = objApuracaoIRPJCSLLValorInfo.Num_aicv
                MyBase.FindByPrimaryKey(objInfo)
                ' EOF after the search means no loaded row has the key. The rows are then left
                ' alone and only the position and filter are restored.
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' Removes only the current row, the one found by key, so the loaded recordset
                    ' matches the table. If no loaded row has the key, nothing in memory changes.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    ' Applied with adAffectCurrent, so only the row just deleted is involved.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a row was found. So the saved position and filter come back
                ' in both cases.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. When there is no current row, so EOF or BOF
    ''' is set, nothing is copied and the object keeps its default values.
    ''' </summary>
    Public Function GetInfoData() As ApuracaoIRPJCSLLValorInfo
        ' A new object on each call. Changing it does not change the loaded row.
        Dim objInfo As New ApuracaoIRPJCSLLValorInfo()
        ' AndAlso stops at EOF, so BOF is read only when EOF is False. Both casts require
        ' DefaultView to be a RecordsetClass.
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
            ' Each getter reads the current row, so the object reflects wherever the cursor
            ' stands. For example, after Item(3) it holds the fourth row.
            objInfo.Num_aicv = Num_aicv
            objInfo.NumAic_aicv = NumAic_aicv
            objInfo.Mes_aicv = Mes_aicv
            objInfo.ValRecOperacional_aicv = ValRecOperacional_aicv
            objInfo.ValRecFinanceira_aicv = ValRecFinanceira_aicv
            objInfo.PorcBaseIRPJ_aicv = PorcBaseIRPJ_aicv
            objInfo.PorcBaseCSLL_aicv = PorcBaseCSLL_aicv
            objInfo.ValOutrasReceitas_aicv = ValOutrasReceitas_aicv
            objInfo.ValBaseIRPJ_aicv = ValBaseIRPJ_aicv
            objInfo.ValBaseCSLL_aicv = ValBaseCSLL_aicv
            objInfo.ValExclusao_aicv = ValExclusao_aicv
            objInfo.ValEstorno_aicv = ValEstorno_aicv
            objInfo.ValRecOperacionalAcumulada_aicv = ValRecOperacionalAcumulada_aicv
            objInfo.ValLimiteAcumulado_aicv = ValLimiteAcumulado_aicv
            objInfo.ValRecOperacionalNormal_aicv = ValRecOperacionalNormal_aicv
            objInfo.ValRecOperacionalExcedente_aicv = ValRecOperacionalExcedente_aicv
            objInfo.PorcBaseIRPJExcedente_aicv = PorcBaseIRPJExcedente_aicv
            objInfo.PorcBaseCSLLExcedente_aicv = PorcBaseCSLLExcedente_aicv
            objInfo.ValBaseOperacionalNormalIRPJ_aicv = ValBaseOperacionalNormalIRPJ_aicv
            objInfo.ValBaseOperacionalNormalCSLL_aicv = ValBaseOperacionalNormalCSLL_aicv
            objInfo.ValBaseOperacionalExcedenteIRPJ_aicv = ValBaseOperacionalExcedenteIRPJ_aicv
            ' Last column copied. AddNew(info) copies the same twenty-one non-key columns, and
            ' this method also copies Num_aicv.
            objInfo.ValBaseOperacionalExcedenteCSLL_aicv = ValBaseOperacionalExcedenteCSLL_aicv
        End If
        ' On EOF or BOF the object is returned as its constructor left it. Its fields alone do not
        ' show whether it came from a row or from that default.
        Return objInfo
    End Function

End Class
