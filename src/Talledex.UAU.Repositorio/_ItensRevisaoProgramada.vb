' Maps rows of the ItensRevisaoProgramada table onto an ADO-style entity, with typed and string
' accessors per column and the SQL for load, insert, update and delete. ColumnNames holds the
' column names and Parameters builds parameters from them. The Where, Aggregate and Joins builders
' combine the two to register conditions on the base Query. LoadByPrimaryKey, GetDeleteCommand and
' CreateParameters bind the four key columns in the order GetPrimaryKeyFields returns them, so
' those four lists must change together. Every insert, alter and AddNew(info) passes through
' ValidaDados first, and AddNew(info) and Delete(info) use FindByPrimaryKey to keep the loaded
' rows in step with the key they touch. GetInfoData copies the current row back into an info
' object.
Imports System.Data.SqlClient
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text

''' <summary>
''' MustInherit, so callers work through a derived class. The typed properties are Overridable, and
''' every load, command and registration below depends on QuerySource being set by the constructor
''' before first use.
''' </summary>
Public MustInherit Class _ItensRevisaoProgramada 
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' QuerySource names the table used by LoadAll, LoadByPrimaryKey, the INSERT and DELETE texts,
    ''' and every where parameter built below.
    ''' </summary>
    Public Sub New()
        ' LoadAll uses this value unbracketed. LoadByPrimaryKey, GetDeleteCommand and
        ' GetInsertCommand wrap it in square brackets.
        Me.QuerySource = "ItensRevisaoProgramada"
    End Sub

#Region "Static Methods"
    ''' <summary>
    ''' Every property calls CriaADODBAParameter on each read, and nothing is kept in this class.
    ''' Each name is the column name with a leading "@". GetInsertCommand and AddJoinCondition strip
    ''' the "@" to get the column back, so the two must stay in step.
    ''' </summary>
    <ComVisible(False)>
    Public class Parameters 

        ''' <summary>
        ''' The key parameters are this one and the next three, and together they are all four key
        ''' columns. Each Int parameter passes 0 as its last argument, while the VarChar ones pass a
        ''' length.
        ''' </summary>
        Public Shared ReadOnly Property CodRevProg_ItensRevProg As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodRevProg_ItensRevProg", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Second key column. It is appended second wherever the key is bound: LoadByPrimaryKey,
        ''' GetDeleteCommand and CreateParameters.
        ''' </summary>
        Public Shared ReadOnly Property NumPat_ItensRevProg As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPat_ItensRevProg", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Third key column, in the same third position in every key list of this class.
        ''' </summary>
        Public Shared ReadOnly Property NumRevProg_ItensRevProg As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumRevProg_ItensRevProg", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Last of the four key columns. Its position in GetPrimaryKeyFields is index 3.
        ''' </summary>
        Public Shared ReadOnly Property NumSeq_ItensRevProg As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSeq_ItensRevProg", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' First non-key column. CreateParameters appends it fifth, so its value binds to the fifth
        ''' ? marker of the INSERT.
        ''' </summary>
        Public Shared ReadOnly Property CodIns_ItensRevProg As UAUADODB.Parameter
            Get
                ' The 10, 5 and 8 passed for CodIns, CodUn and UsrAlt are the VarChar lengths
                ' given for these values.
                Return UAUADODBUtil.CriaADODBAParameter("@CodIns_ItensRevProg", SqlDbType.VarChar, 10)
            End Get
        End Property

        ''' <summary>
        ''' Pairs with the Double property Quantidade_ItensRevProg, which is read through GetDouble
        ''' and written through SetDouble.
        ''' </summary>
        Public Shared ReadOnly Property Quantidade_ItensRevProg As UAUADODB.Parameter
            Get
                ' Quantidade and ValorUnit use the ADO adDouble type with 18 and 6 as extra
                ' arguments. The other columns use SqlDbType.
                Return UAUADODBUtil.CriaADODBAParameter("@Quantidade_ItensRevProg", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' CodUn is one of the two strings ValidaDadosNotNull requires to be non-Nothing before any
        ''' write.
        ''' </summary>
        Public Shared ReadOnly Property CodUn_ItensRevProg As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodUn_ItensRevProg", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' Unlike Quantidade, ValorUnit is copied by AddNew(info) and GetInfoData with no null
        ''' check.
        ''' </summary>
        Public Shared ReadOnly Property ValorUnit_ItensRevProg As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorUnit_ItensRevProg", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Tarefa_ItensRevProg As UAUADODB.Parameter
            Get
                ' TinyInt here pairs with the Byte property, so Tarefa and Origem take 0 to 255.
                Return UAUADODBUtil.CriaADODBAParameter("@Tarefa_ItensRevProg", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Same TinyInt form as Tarefa. AddNew(info) and GetInfoData copy Origem without testing it
        ''' for null, unlike Tarefa.
        ''' </summary>
        Public Shared ReadOnly Property Origem_ItensRevProg As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Origem_ItensRevProg", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Integer column outside the key. CreateParameters appends it eleventh, just before
        ''' DataAlt and UsrAlt.
        ''' </summary>
        Public Shared ReadOnly Property CodSubGrPat_ItensRevProg As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodSubGrPat_ItensRevProg", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Pairs with the DateTime property. ValidaDadosNotNull tests the info's DataAlt member
        ''' before any insert or alter.
        ''' </summary>
        Public Shared ReadOnly Property DataAlt_ItensRevProg As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_ItensRevProg", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' Last parameter in CreateParameters, so its value binds to the thirteenth and final ? of
        ''' the INSERT.
        ''' </summary>
        Public Shared ReadOnly Property UsrAlt_ItensRevProg As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ItensRevProg", SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class

#End Region  

#Region "ColumnNames"

    ''' <summary>
    ''' ComVisible(False) hides this class from COM. ItensRevisaoProgramadaColumnNames repeats each
    ''' name as a property for COM clients.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        
        ''' <summary>
        ''' Each constant equals its own column name. The same text is typed again as literals in
        ''' the typed properties, the IsColumnNull calls and GetPrimaryKeyFields, so renaming a
        ''' column means changing all of those places.
        ''' </summary>
        Public Const CodRevProg_ItensRevProg As String = "CodRevProg_ItensRevProg"
        Public Const NumPat_ItensRevProg As String = "NumPat_ItensRevProg"
        Public Const NumRevProg_ItensRevProg As String = "NumRevProg_ItensRevProg"
        ''' <summary>
        ''' Fourth key column name. GetPrimaryKeyFields repeats it as fields(3).
        ''' </summary>
        Public Const NumSeq_ItensRevProg As String = "NumSeq_ItensRevProg"
        Public Const CodIns_ItensRevProg As String = "CodIns_ItensRevProg"
        Public Const Quantidade_ItensRevProg As String = "Quantidade_ItensRevProg"
        Public Const CodUn_ItensRevProg As String = "CodUn_ItensRevProg"
        Public Const ValorUnit_ItensRevProg As String = "ValorUnit_ItensRevProg"
        Public Const Tarefa_ItensRevProg As String = "Tarefa_ItensRevProg"
        Public Const Origem_ItensRevProg As String = "Origem_ItensRevProg"
        Public Const CodSubGrPat_ItensRevProg As String = "CodSubGrPat_ItensRevProg"
        Public Const DataAlt_ItensRevProg As String = "DataAlt_ItensRevProg"
        ''' <summary>
        ''' Last column name. Its position here matches its position in CreateParameters, though
        ''' nothing in this class depends on the order of these constants.
        ''' </summary>
        Public Const UsrAlt_ItensRevProg As String = "UsrAlt_ItensRevProg"

    End Class

    ''' <summary>
    ''' ComClass exposes this class to COM. Each property returns the matching constant, so the two
    ''' lists cannot differ in value.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class ItensRevisaoProgramadaColumnNames 

        ''' <summary>
        ''' An instance property rather than Shared, because COM clients reach these names through
        ''' an object such as the one ColumnNamesCOM returns.
        ''' </summary>
        Public ReadOnly Property CodRevProg_ItensRevProg As String
            Get
                Return ColumnNames.CodRevProg_ItensRevProg
            End Get
        End Property

        Public ReadOnly Property NumPat_ItensRevProg As String
            Get
                Return ColumnNames.NumPat_ItensRevProg
            End Get
        End Property

        Public ReadOnly Property NumRevProg_ItensRevProg As String
            Get
                Return ColumnNames.NumRevProg_ItensRevProg
            End Get
        End Property

        Public ReadOnly Property NumSeq_ItensRevProg As String
            Get
                Return ColumnNames.NumSeq_ItensRevProg
            End Get
        End Property

        Public ReadOnly Property CodIns_ItensRevProg As String
            Get
                Return ColumnNames.CodIns_ItensRevProg
            End Get
        End Property

        Public ReadOnly Property Quantidade_ItensRevProg As String
            Get
                Return ColumnNames.Quantidade_ItensRevProg
            End Get
        End Property

        Public ReadOnly Property CodUn_ItensRevProg As String
            Get
                Return ColumnNames.CodUn_ItensRevProg
            End Get
        End Property

        Public ReadOnly Property ValorUnit_ItensRevProg As String
            Get
                Return ColumnNames.ValorUnit_ItensRevProg
            End Get
        End Property

        Public ReadOnly Property Tarefa_ItensRevProg As String
            Get
                Return ColumnNames.Tarefa_ItensRevProg
            End Get
        End Property

        Public ReadOnly Property Origem_ItensRevProg As String
            Get
                Return ColumnNames.Origem_ItensRevProg
            End Get
        End Property

        Public ReadOnly Property CodSubGrPat_ItensRevProg As String
            Get
                Return ColumnNames.CodSubGrPat_ItensRevProg
            End Get
        End Property

        Public ReadOnly Property DataAlt_ItensRevProg As String
            Get
                Return ColumnNames.DataAlt_ItensRevProg
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ItensRevProg As String
            Get
                Return ColumnNames.UsrAlt_ItensRevProg
            End Get
        End Property

    End Class

#End Region  

#Region "Properties" 
    ''' <summary>
    ''' One Field slot per column. Each slot is handed to GetField, together with its column name,
    ''' on every typed read or write.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' One UAUADODB.Field slot per column. This class never assigns the slots. It only passes each
    ''' one, with its name, to GetField.
    ''' </summary>
    Private Class MyFields
        Public Property CodRevProg_ItensRevProg As UAUADODB.Field
        Public Property NumPat_ItensRevProg As UAUADODB.Field
        Public Property NumRevProg_ItensRevProg As UAUADODB.Field
        Public Property NumSeq_ItensRevProg As UAUADODB.Field
        Public Property CodIns_ItensRevProg As UAUADODB.Field
        Public Property Quantidade_ItensRevProg As UAUADODB.Field
        Public Property CodUn_ItensRevProg As UAUADODB.Field
        Public Property ValorUnit_ItensRevProg As UAUADODB.Field
        Public Property Tarefa_ItensRevProg As UAUADODB.Field
        Public Property Origem_ItensRevProg As UAUADODB.Field
        Public Property CodSubGrPat_ItensRevProg As UAUADODB.Field
        Public Property DataAlt_ItensRevProg As UAUADODB.Field
        Public Property UsrAlt_ItensRevProg As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Typed column access. This property does no null check of its own, so use
    ''' s_CodRevProg_ItensRevProg or IsColumnNull where the column may be null.
    ''' </summary>
    Public Overridable Property CodRevProg_ItensRevProg() As Integer
        Get
            ' The literal passed with the slot must match ColumnNames.CodRevProg_ItensRevProg,
            ' because s_CodRevProg_ItensRevProg tests for null by that same text.
            Return MyBase.GetInteger(MyBase.GetField(fields.CodRevProg_ItensRevProg, "CodRevProg_ItensRevProg"))
        End Get
        Set(ByVal Value As Integer)
            ' Uses the same GetField lookup as the getter, so a read and a write of this property
            ' reach the same column.
            MyBase.SetInteger(MyBase.GetField(fields.CodRevProg_ItensRevProg, "CodRevProg_ItensRevProg"), Value)
        End Set
    End Property

    Public Overridable Property NumPat_ItensRevProg() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPat_ItensRevProg, "NumPat_ItensRevProg"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumPat_ItensRevProg, "NumPat_ItensRevProg"), Value)
        End Set
    End Property

    Public Overridable Property NumRevProg_ItensRevProg() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumRevProg_ItensRevProg, "NumRevProg_ItensRevProg"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumRevProg_ItensRevProg, "NumRevProg_ItensRevProg"), Value)
        End Set
    End Property

    Public Overridable Property NumSeq_ItensRevProg() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumSeq_ItensRevProg, "NumSeq_ItensRevProg"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumSeq_ItensRevProg, "NumSeq_ItensRevProg"), Value)
        End Set
    End Property

    ''' <summary>
    ''' For a null column this returns whatever GetString yields. s_CodIns_ItensRevProg is the
    ''' accessor that turns null into an empty string.
    ''' </summary>
    Public Overridable Property CodIns_ItensRevProg() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodIns_ItensRevProg, "CodIns_ItensRevProg"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodIns_ItensRevProg, "CodIns_ItensRevProg"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column read through GetDouble. AddNew(info) and GetInfoData both guard this column
    ''' with IsColumnNull before copying it.
    ''' </summary>
    Public Overridable Property Quantidade_ItensRevProg() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Quantidade_ItensRevProg, "Quantidade_ItensRevProg"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Quantidade_ItensRevProg, "Quantidade_ItensRevProg"), Value)
        End Set
    End Property

    Public Overridable Property CodUn_ItensRevProg() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodUn_ItensRevProg, "CodUn_ItensRevProg"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodUn_ItensRevProg, "CodUn_ItensRevProg"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column like Quantidade, but copied without a null test in AddNew(info) and
    ''' GetInfoData, so a null here is read through GetDouble as it stands.
    ''' </summary>
    Public Overridable Property ValorUnit_ItensRevProg() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorUnit_ItensRevProg, "ValorUnit_ItensRevProg"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorUnit_ItensRevProg, "ValorUnit_ItensRevProg"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Tarefa and Origem are TinyInt columns read as Byte, so values range from 0 to 255.
    ''' </summary>
    Public Overridable Property Tarefa_ItensRevProg() As Byte
        Get
            ' GetByte returns a Byte, so a value read here always falls within 0 to 255.
            Return MyBase.GetByte(MyBase.GetField(fields.Tarefa_ItensRevProg, "Tarefa_ItensRevProg"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tarefa_ItensRevProg, "Tarefa_ItensRevProg"), Value)
        End Set
    End Property

    Public Overridable Property Origem_ItensRevProg() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Origem_ItensRevProg, "Origem_ItensRevProg"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Origem_ItensRevProg, "Origem_ItensRevProg"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Plain Integer column outside the key. Both write paths copy it unconditionally from the
    ''' info.
    ''' </summary>
    Public Overridable Property CodSubGrPat_ItensRevProg() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodSubGrPat_ItensRevProg, "CodSubGrPat_ItensRevProg"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodSubGrPat_ItensRevProg, "CodSubGrPat_ItensRevProg"), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_ItensRevProg() As DateTime
        Get
            ' GetInfoData copies this value into the info unconditionally whenever a current row
            ' exists.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_ItensRevProg, "DataAlt_ItensRevProg"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_ItensRevProg, "DataAlt_ItensRevProg"), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_ItensRevProg() As String
        Get
            ' UsrAlt is one of the three columns whose nulls AddNew(info) carries over and
            ' GetInfoData skips.
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_ItensRevProg, "UsrAlt_ItensRevProg"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_ItensRevProg, "UsrAlt_ItensRevProg"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String form of the column. A null column reads as an empty string. Assigning an empty string
    ''' sets the column to null. Any other text goes through SetIntegerAsString and then the typed
    ''' setter.
    ''' </summary>
    Public Overridable Property s_CodRevProg_ItensRevProg As String
        Get
            ' IsColumnNull is checked first, so the typed getter is never reached for a null
            ' column and an empty string is returned in its place.
            If Me.IsColumnNull("CodRevProg_ItensRevProg") Then
                Return String.Empty
            Else
            ' GetIntegerAsString receives the same Field the typed getter uses, so the text always
            ' reflects the stored Integer.
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodRevProg_ItensRevProg, "CodRevProg_ItensRevProg"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Nothing also takes this branch, because the VB = operator treats a Nothing string as
            ' equal to String.Empty.
            If String.Empty = Value Then
                Me.SetColumnNull("CodRevProg_ItensRevProg")
            Else
            ' The result of SetIntegerAsString is assigned through the typed property, not written
            ' directly, so a derived class that overrides CodRevProg_ItensRevProg also sees string
            ' writes.
            Me.CodRevProg_ItensRevProg = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumPat_ItensRevProg As String
        Get
            ' NumPat is a key column, yet its string form still reads null as empty, exactly like
            ' the non-key columns.
            If Me.IsColumnNull("NumPat_ItensRevProg") Then
                Return String.Empty
            Else
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPat_ItensRevProg, "NumPat_ItensRevProg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumPat_ItensRevProg")
            Else
            ' Writing the key through the string form still ends in the typed setter and
            ' SetInteger.
            Me.NumPat_ItensRevProg = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumRevProg_ItensRevProg As String
        Get
            If Me.IsColumnNull("NumRevProg_ItensRevProg") Then
                Return String.Empty
            Else
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumRevProg_ItensRevProg, "NumRevProg_ItensRevProg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumRevProg_ItensRevProg")
            Else
            ' Same path as the other integer string setters: SetIntegerAsString, then the typed
            ' setter.
            Me.NumRevProg_ItensRevProg = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumSeq_ItensRevProg As String
        Get
            If Me.IsColumnNull("NumSeq_ItensRevProg") Then
                Return String.Empty
            Else
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSeq_ItensRevProg, "NumSeq_ItensRevProg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumSeq_ItensRevProg")
            Else
            ' An empty string nulls this key column too. No check here stops a key column from
            ' being set to null.
            Me.NumSeq_ItensRevProg = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns, an empty string is stored as null, never as an empty value. After a
    ''' round trip through this property, "" and null cannot be told apart. The same holds for
    ''' s_CodUn and s_UsrAlt.
    ''' </summary>
    Public Overridable Property s_CodIns_ItensRevProg As String
        Get
            If Me.IsColumnNull("CodIns_ItensRevProg") Then
                Return String.Empty
            Else
            ' GetStringAsString formats the stored text, and this branch is reached only when the
            ' column is not null.
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_ItensRevProg, "CodIns_ItensRevProg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodIns_ItensRevProg")
            Else
            ' SetStringAsString receives only non-empty text, because the empty case has already
            ' become a null above.
            Me.CodIns_ItensRevProg = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Quantidade_ItensRevProg As String
        Get
            If Me.IsColumnNull("Quantidade_ItensRevProg") Then
                Return String.Empty
            Else
            ' GetDoubleAsString does the formatting. This class sets no format or culture of its
            ' own.
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Quantidade_ItensRevProg, "Quantidade_ItensRevProg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Quantidade_ItensRevProg")
            Else
            ' The text goes through SetDoubleAsString before the Double setter, so parsing rules
            ' are those of that base method.
            Me.Quantidade_ItensRevProg = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodUn_ItensRevProg As String
        Get
            If Me.IsColumnNull("CodUn_ItensRevProg") Then
                Return String.Empty
            Else
            ' CodUn cannot be nulled on the database path through Insert or Alter, because
            ' ValidaDadosNotNull rejects a Nothing CodUn in the info.
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CodUn_ItensRevProg, "CodUn_ItensRevProg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodUn_ItensRevProg")
            Else
            ' Non-empty text is passed on and stored as a string.
            Me.CodUn_ItensRevProg = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorUnit_ItensRevProg As String
        Get
            If Me.IsColumnNull("ValorUnit_ItensRevProg") Then
                Return String.Empty
            Else
            ' Same null-to-empty rule as Quantidade, applied to the unit value column.
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorUnit_ItensRevProg, "ValorUnit_ItensRevProg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorUnit_ItensRevProg")
            Else
            Me.ValorUnit_ItensRevProg = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tarefa_ItensRevProg As String
        Get
            If Me.IsColumnNull("Tarefa_ItensRevProg") Then
                Return String.Empty
            Else
            ' GetByteAsString renders the Byte held in the TinyInt column.
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Tarefa_ItensRevProg, "Tarefa_ItensRevProg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Tarefa_ItensRevProg")
            Else
            ' SetByteAsString produces the Byte handed to the typed setter, which accepts only 0
            ' to 255.
            Me.Tarefa_ItensRevProg = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Origem_ItensRevProg As String
        Get
            If Me.IsColumnNull("Origem_ItensRevProg") Then
                Return String.Empty
            Else
            ' Same Byte formatting as s_Tarefa_ItensRevProg.
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Origem_ItensRevProg, "Origem_ItensRevProg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Origem_ItensRevProg")
            Else
            Me.Origem_ItensRevProg = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodSubGrPat_ItensRevProg As String
        Get
            If Me.IsColumnNull("CodSubGrPat_ItensRevProg") Then
                Return String.Empty
            Else
            ' Integer formatting, as for the key columns.
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodSubGrPat_ItensRevProg, "CodSubGrPat_ItensRevProg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodSubGrPat_ItensRevProg")
            Else
            Me.CodSubGrPat_ItensRevProg = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_ItensRevProg As String
        Get
            If Me.IsColumnNull("DataAlt_ItensRevProg") Then
                Return String.Empty
            Else
            ' GetDateTimeAsString controls the date text. No format is chosen here.
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_ItensRevProg, "DataAlt_ItensRevProg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataAlt_ItensRevProg")
            Else
            ' SetDateTimeAsString parses the text before the DateTime setter writes it.
            Me.DataAlt_ItensRevProg = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_ItensRevProg As String
        Get
            If Me.IsColumnNull("UsrAlt_ItensRevProg") Then
                Return String.Empty
            Else
            ' Null reads as an empty string. Because the setter turns an empty string into null, a
            ' read-then-write round trip keeps a null a null.
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_ItensRevProg, "UsrAlt_ItensRevProg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrAlt_ItensRevProg")
            Else
            ' Non-empty text reaches SetString through the typed property.
            Me.UsrAlt_ItensRevProg = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

#End Region  

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on this entity's Query. Each named property registers its
    ''' WhereParameter on first read and returns the same one afterwards. TearOff registers a new
    ''' one on every read, so it can filter one column more than once.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the entity, whose Query receives every registration and whose QuerySource names
        ''' the table for each condition.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Built once and reused. The tear-off keeps no per-column state, so reusing it does not
        ''' stop each of its property reads from adding a fresh parameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off reaches the entity only through this clause, using _clause._entity.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
	
            Public ReadOnly Property CodRevProg_ItensRevProg() As WhereParameter
                Get
                    ' Every read of a TearOff property adds one more parameter to the query. Two
                    ' reads of CodRevProg here give two conditions on that column, each created
                    ' with Operand.Equal.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodRevProg_ItensRevProg, Parameters.CodRevProg_ItensRevProg, WhereParameter.Operand.Equal)
                    ' The object passed to AddWhereParemeter is the one returned, so values the
                    ' caller sets on it are set on the registered parameter.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPat_ItensRevProg() As WhereParameter
                Get
                    ' Same pattern for the second key column: a new Equal condition on every read.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPat_ItensRevProg, Parameters.NumPat_ItensRevProg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRevProg_ItensRevProg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRevProg_ItensRevProg, Parameters.NumRevProg_ItensRevProg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSeq_ItensRevProg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSeq_ItensRevProg, Parameters.NumSeq_ItensRevProg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIns_ItensRevProg() As WhereParameter
                Get
                    ' String column filtered with Equal, using the VarChar parameter of length 10
                    ' from Parameters.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_ItensRevProg, Parameters.CodIns_ItensRevProg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Quantidade_ItensRevProg() As WhereParameter
                Get
                    ' Condition on the Double column, built from the adDouble parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Quantidade_ItensRevProg, Parameters.Quantidade_ItensRevProg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodUn_ItensRevProg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodUn_ItensRevProg, Parameters.CodUn_ItensRevProg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorUnit_ItensRevProg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorUnit_ItensRevProg, Parameters.ValorUnit_ItensRevProg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tarefa_ItensRevProg() As WhereParameter
                Get
                    ' Condition on the TinyInt column, so a value set on it must fit a Byte.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tarefa_ItensRevProg, Parameters.Tarefa_ItensRevProg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_ItensRevProg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_ItensRevProg, Parameters.Origem_ItensRevProg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodSubGrPat_ItensRevProg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodSubGrPat_ItensRevProg, Parameters.CodSubGrPat_ItensRevProg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_ItensRevProg() As WhereParameter
                Get
                    ' DateTime equality condition on the DataAlt column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_ItensRevProg, Parameters.DataAlt_ItensRevProg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ItensRevProg() As WhereParameter
                Get
                    ' Last column's tear-off. Like the others, it registers with QuerySource as
                    ' the table name.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_ItensRevProg, Parameters.UsrAlt_ItensRevProg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back reference to the owning WhereClause, set in the constructor and never changed.
            ''' </summary>
            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Cached: the first read registers the parameter through TearOff. Later reads return that
        ''' same parameter instead of adding another.
        ''' </summary>
        Public ReadOnly Property CodRevProg_ItensRevProg() As WhereParameter 
            Get
                ' The test is on Nothing, so the TearOff read, and with it the registration,
                ' happens once per column until WhereClauseReset sets the slot back to Nothing.
                If _CodRevProg_ItensRevProg_W Is Nothing Then
                    _CodRevProg_ItensRevProg_W = TearOff.CodRevProg_ItensRevProg
                End If
                Return _CodRevProg_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property NumPat_ItensRevProg() As WhereParameter 
            Get
                ' Same once-only registration for NumPat. A second condition on this column has to
                ' come from TearOff.NumPat_ItensRevProg.
                If _NumPat_ItensRevProg_W Is Nothing Then
                    _NumPat_ItensRevProg_W = TearOff.NumPat_ItensRevProg
                End If
                Return _NumPat_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property NumRevProg_ItensRevProg() As WhereParameter 
            Get
                If _NumRevProg_ItensRevProg_W Is Nothing Then
                    _NumRevProg_ItensRevProg_W = TearOff.NumRevProg_ItensRevProg
                End If
                Return _NumRevProg_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property NumSeq_ItensRevProg() As WhereParameter 
            Get
                If _NumSeq_ItensRevProg_W Is Nothing Then
                    _NumSeq_ItensRevProg_W = TearOff.NumSeq_ItensRevProg
                End If
                Return _NumSeq_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property CodIns_ItensRevProg() As WhereParameter 
            Get
                ' Cached string condition. Its first read adds exactly one parameter to the query.
                If _CodIns_ItensRevProg_W Is Nothing Then
                    _CodIns_ItensRevProg_W = TearOff.CodIns_ItensRevProg
                End If
                Return _CodIns_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property Quantidade_ItensRevProg() As WhereParameter 
            Get
                ' Cached Double condition, registered on first read.
                If _Quantidade_ItensRevProg_W Is Nothing Then
                    _Quantidade_ItensRevProg_W = TearOff.Quantidade_ItensRevProg
                End If
                Return _Quantidade_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property CodUn_ItensRevProg() As WhereParameter 
            Get
                If _CodUn_ItensRevProg_W Is Nothing Then
                    _CodUn_ItensRevProg_W = TearOff.CodUn_ItensRevProg
                End If
                Return _CodUn_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property ValorUnit_ItensRevProg() As WhereParameter 
            Get
                If _ValorUnit_ItensRevProg_W Is Nothing Then
                    _ValorUnit_ItensRevProg_W = TearOff.ValorUnit_ItensRevProg
                End If
                Return _ValorUnit_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property Tarefa_ItensRevProg() As WhereParameter 
            Get
                ' Cached TinyInt condition, registered on first read.
                If _Tarefa_ItensRevProg_W Is Nothing Then
                    _Tarefa_ItensRevProg_W = TearOff.Tarefa_ItensRevProg
                End If
                Return _Tarefa_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property Origem_ItensRevProg() As WhereParameter 
            Get
                If _Origem_ItensRevProg_W Is Nothing Then
                    _Origem_ItensRevProg_W = TearOff.Origem_ItensRevProg
                End If
                Return _Origem_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property CodSubGrPat_ItensRevProg() As WhereParameter 
            Get
                If _CodSubGrPat_ItensRevProg_W Is Nothing Then
                    _CodSubGrPat_ItensRevProg_W = TearOff.CodSubGrPat_ItensRevProg
                End If
                Return _CodSubGrPat_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_ItensRevProg() As WhereParameter 
            Get
                ' Cached DateTime condition, registered on first read.
                If _DataAlt_ItensRevProg_W Is Nothing Then
                    _DataAlt_ItensRevProg_W = TearOff.DataAlt_ItensRevProg
                End If
                Return _DataAlt_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ItensRevProg() As WhereParameter 
            Get
                ' Last cached where property. Like the others, it returns the same object until a
                ' reset.
                If _UsrAlt_ItensRevProg_W Is Nothing Then
                    _UsrAlt_ItensRevProg_W = TearOff.UsrAlt_ItensRevProg
                End If
                Return _UsrAlt_ItensRevProg_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters, then flushes them from the Query. Clearing only the cache
        ''' would leave the old filters in the query, and the next named read would register a
        ''' second parameter for the same column.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Every one of the thirteen slots is cleared. A slot left set would return a parameter
            ' the query no longer holds once the flush below has run.
            _CodRevProg_ItensRevProg_W = Nothing
            _NumPat_ItensRevProg_W = Nothing
            _NumRevProg_ItensRevProg_W = Nothing
            _NumSeq_ItensRevProg_W = Nothing
            _CodIns_ItensRevProg_W = Nothing
            _Quantidade_ItensRevProg_W = Nothing
            _CodUn_ItensRevProg_W = Nothing
            _ValorUnit_ItensRevProg_W = Nothing
            _Tarefa_ItensRevProg_W = Nothing
            _Origem_ItensRevProg_W = Nothing
            _CodSubGrPat_ItensRevProg_W = Nothing
            _DataAlt_ItensRevProg_W = Nothing
            _UsrAlt_ItensRevProg_W = Nothing
                        ' The flush acts on the same entity Query that TearOff reads register
                        ' with.
                        Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' One slot per column. Nothing means the named property has not registered a condition
        ''' since the clause was created or last reset.
        ''' </summary>
        Private _CodRevProg_ItensRevProg_W As WhereParameter = Nothing
        Private _NumPat_ItensRevProg_W As WhereParameter = Nothing
        Private _NumRevProg_ItensRevProg_W As WhereParameter = Nothing
        Private _NumSeq_ItensRevProg_W As WhereParameter = Nothing
        Private _CodIns_ItensRevProg_W As WhereParameter = Nothing
        Private _Quantidade_ItensRevProg_W As WhereParameter = Nothing
        Private _CodUn_ItensRevProg_W As WhereParameter = Nothing
        Private _ValorUnit_ItensRevProg_W As WhereParameter = Nothing
        Private _Tarefa_ItensRevProg_W As WhereParameter = Nothing
        Private _Origem_ItensRevProg_W As WhereParameter = Nothing
        Private _CodSubGrPat_ItensRevProg_W As WhereParameter = Nothing
        Private _DataAlt_ItensRevProg_W As WhereParameter = Nothing
        Private _UsrAlt_ItensRevProg_W As WhereParameter = Nothing
        ''' <summary>
        ''' Set once by the constructor. Both the named properties and the tear-off reach the Query
        ''' through it.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created lazily by TearOff and shared by all the named properties of this clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class


    ''' <summary>
    ''' Created on first read and kept for the entity's lifetime. Named where parameters therefore
    ''' stay registered across loads until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Lazy creation: the WhereClause is built on the first Where read, with this entity as
            ' its owner.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Holds the single WhereClause instance for this entity.
    ''' </summary>
    Dim _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    
    ''' <summary>
    ''' Same caching scheme as WhereClause, registering AggregateParameter objects through
    ''' AddAggregateParameter. These are added without a table name, unlike where parameters, which
    ''' pass QuerySource.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause
    
        ''' <summary>
        ''' The entity's Query is the one that receives every aggregate this clause registers.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
    
        ''' <summary>
        ''' Built once and reused, as in WhereClause. Each of its property reads still adds a new
        ''' aggregate.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property CodRevProg_ItensRevProg() As AggregateParameter
                Get
                    ' Each read adds a new aggregate for the column. The named properties of
                    ' AggregateClause cache one instead.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodRevProg_ItensRevProg, Parameters.CodRevProg_ItensRevProg)
                    ' The registered object is the one returned, so settings the caller applies to
                    ' it reach the query's copy of the reference.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPat_ItensRevProg() As AggregateParameter
                Get
                    ' Aggregate for the second key column, built from ColumnNames and Parameters
                    ' like the rest.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPat_ItensRevProg, Parameters.NumPat_ItensRevProg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRevProg_ItensRevProg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRevProg_ItensRevProg, Parameters.NumRevProg_ItensRevProg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSeq_ItensRevProg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSeq_ItensRevProg, Parameters.NumSeq_ItensRevProg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIns_ItensRevProg() As AggregateParameter
                Get
                    ' Aggregate on the string column CodIns.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_ItensRevProg, Parameters.CodIns_ItensRevProg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Quantidade_ItensRevProg() As AggregateParameter
                Get
                    ' Aggregate on the Double column Quantidade.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Quantidade_ItensRevProg, Parameters.Quantidade_ItensRevProg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodUn_ItensRevProg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodUn_ItensRevProg, Parameters.CodUn_ItensRevProg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorUnit_ItensRevProg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorUnit_ItensRevProg, Parameters.ValorUnit_ItensRevProg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tarefa_ItensRevProg() As AggregateParameter
                Get
                    ' Aggregate on the TinyInt column Tarefa.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tarefa_ItensRevProg, Parameters.Tarefa_ItensRevProg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_ItensRevProg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_ItensRevProg, Parameters.Origem_ItensRevProg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodSubGrPat_ItensRevProg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodSubGrPat_ItensRevProg, Parameters.CodSubGrPat_ItensRevProg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_ItensRevProg() As AggregateParameter
                Get
                    ' Aggregate on the DateTime column DataAlt.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_ItensRevProg, Parameters.DataAlt_ItensRevProg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ItensRevProg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_ItensRevProg, Parameters.UsrAlt_ItensRevProg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back reference to the owning AggregateClause, used to reach the entity's Query.
            ''' </summary>
            Private _clause as AggregateClause
        End Class

        Public ReadOnly Property CodRevProg_ItensRevProg() As AggregateParameter 
            Get
                ' The aggregate is registered only when the slot is Nothing, so a column gets one
                ' cached aggregate until AggregateClauseReset.
                If _CodRevProg_ItensRevProg_W Is Nothing Then
                    _CodRevProg_ItensRevProg_W = TearOff.CodRevProg_ItensRevProg
                End If
                Return _CodRevProg_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property NumPat_ItensRevProg() As AggregateParameter 
            Get
                ' Cached aggregate for NumPat. Further aggregates on the same column come from
                ' TearOff.
                If _NumPat_ItensRevProg_W Is Nothing Then
                    _NumPat_ItensRevProg_W = TearOff.NumPat_ItensRevProg
                End If
                Return _NumPat_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property NumRevProg_ItensRevProg() As AggregateParameter 
            Get
                If _NumRevProg_ItensRevProg_W Is Nothing Then
                    _NumRevProg_ItensRevProg_W = TearOff.NumRevProg_ItensRevProg
                End If
                Return _NumRevProg_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property NumSeq_ItensRevProg() As AggregateParameter 
            Get
                If _NumSeq_ItensRevProg_W Is Nothing Then
                    _NumSeq_ItensRevProg_W = TearOff.NumSeq_ItensRevProg
                End If
                Return _NumSeq_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property CodIns_ItensRevProg() As AggregateParameter 
            Get
                If _CodIns_ItensRevProg_W Is Nothing Then
                    _CodIns_ItensRevProg_W = TearOff.CodIns_ItensRevProg
                End If
                Return _CodIns_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property Quantidade_ItensRevProg() As AggregateParameter 
            Get
                ' Cached aggregate on Quantidade, registered on first read.
                If _Quantidade_ItensRevProg_W Is Nothing Then
                    _Quantidade_ItensRevProg_W = TearOff.Quantidade_ItensRevProg
                End If
                Return _Quantidade_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property CodUn_ItensRevProg() As AggregateParameter 
            Get
                If _CodUn_ItensRevProg_W Is Nothing Then
                    _CodUn_ItensRevProg_W = TearOff.CodUn_ItensRevProg
                End If
                Return _CodUn_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property ValorUnit_ItensRevProg() As AggregateParameter 
            Get
                If _ValorUnit_ItensRevProg_W Is Nothing Then
                    _ValorUnit_ItensRevProg_W = TearOff.ValorUnit_ItensRevProg
                End If
                Return _ValorUnit_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property Tarefa_ItensRevProg() As AggregateParameter 
            Get
                If _Tarefa_ItensRevProg_W Is Nothing Then
                    _Tarefa_ItensRevProg_W = TearOff.Tarefa_ItensRevProg
                End If
                Return _Tarefa_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property Origem_ItensRevProg() As AggregateParameter 
            Get
                If _Origem_ItensRevProg_W Is Nothing Then
                    _Origem_ItensRevProg_W = TearOff.Origem_ItensRevProg
                End If
                Return _Origem_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property CodSubGrPat_ItensRevProg() As AggregateParameter 
            Get
                If _CodSubGrPat_ItensRevProg_W Is Nothing Then
                    _CodSubGrPat_ItensRevProg_W = TearOff.CodSubGrPat_ItensRevProg
                End If
                Return _CodSubGrPat_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_ItensRevProg() As AggregateParameter 
            Get
                If _DataAlt_ItensRevProg_W Is Nothing Then
                    _DataAlt_ItensRevProg_W = TearOff.DataAlt_ItensRevProg
                End If
                Return _DataAlt_ItensRevProg_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ItensRevProg() As AggregateParameter 
            Get
                ' Last cached aggregate property, with the same once-per-reset rule.
                If _UsrAlt_ItensRevProg_W Is Nothing Then
                    _UsrAlt_ItensRevProg_W = TearOff.UsrAlt_ItensRevProg
                End If
                Return _UsrAlt_ItensRevProg_W
            End Get
        End Property

        ''' <summary>
        ''' The cache is cleared along with FlushAggregateParameters, so the next named read
        ''' registers a fresh parameter rather than returning one the query no longer holds.
        ''' </summary>
        Public Sub AggregateClauseReset()

        ' All thirteen cache slots are cleared before the flush.
        _CodRevProg_ItensRevProg_W = nothing
        _NumPat_ItensRevProg_W = nothing
        _NumRevProg_ItensRevProg_W = nothing
        _NumSeq_ItensRevProg_W = nothing
        _CodIns_ItensRevProg_W = nothing
        _Quantidade_ItensRevProg_W = nothing
        _CodUn_ItensRevProg_W = nothing
        _ValorUnit_ItensRevProg_W = nothing
        _Tarefa_ItensRevProg_W = nothing
        _Origem_ItensRevProg_W = nothing
        _CodSubGrPat_ItensRevProg_W = nothing
        _DataAlt_ItensRevProg_W = nothing
        _UsrAlt_ItensRevProg_W = nothing
            ' The flush acts on the same Query that the TearOff reads add to.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        ''' <summary>
        ''' The _W slots here hold AggregateParameter objects. They share their names with
        ''' WhereClause's slots but are separate fields.
        ''' </summary>
        Private _CodRevProg_ItensRevProg_W As AggregateParameter = Nothing
        Private _NumPat_ItensRevProg_W As AggregateParameter = Nothing
        Private _NumRevProg_ItensRevProg_W As AggregateParameter = Nothing
        Private _NumSeq_ItensRevProg_W As AggregateParameter = Nothing
        Private _CodIns_ItensRevProg_W As AggregateParameter = Nothing
        Private _Quantidade_ItensRevProg_W As AggregateParameter = Nothing
        Private _CodUn_ItensRevProg_W As AggregateParameter = Nothing
        Private _ValorUnit_ItensRevProg_W As AggregateParameter = Nothing
        Private _Tarefa_ItensRevProg_W As AggregateParameter = Nothing
        Private _Origem_ItensRevProg_W As AggregateParameter = Nothing
        Private _CodSubGrPat_ItensRevProg_W As AggregateParameter = Nothing
        Private _DataAlt_ItensRevProg_W As AggregateParameter = Nothing
        Private _UsrAlt_ItensRevProg_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Set once by the constructor and used for every AddAggregateParameter call.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created on first read and kept, so cached aggregates persist until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Lazy creation on the first Aggregate read, with this entity as owner.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Holds the single AggregateClause for this entity.
    ''' </summary>
    Dim _aggregateClause As AggregateClause = Nothing
#End Region	

#Region "Methods" 

    ''' <summary>
    ''' Overrides only to call the base. AddNew(info) further down calls MyBase.AddNew directly, not
    ''' this override.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' The Boolean result is whatever LoadFromSql returns for the unfiltered SELECT.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parametros As ListDictionary = Nothing


        ' Loads every row with no filter. parametros stays Nothing because the text has no
        ' placeholders.
        Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), parametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the row with this four-part key. The Boolean is the result of LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodRevProg_ItensRevProg As Integer, ByVal NumPat_ItensRevProg As Integer, ByVal NumRevProg_ItensRevProg As Integer, ByVal NumSeq_ItensRevProg As Integer) As Boolean
            
        ' Keys are Parameter objects and values are the caller's key values.
        ' CriaDeclaracaoParametros and LoadFromSql both read this same dictionary.
        Dim parametros As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""
        ' The four key values are added in the same order that GetPrimaryKeyFields lists the key
        ' columns. If the key changes, change both lists together.
        parametros.Add(_ItensRevisaoProgramada.Parameters.CodRevProg_ItensRevProg, CodRevProg_ItensRevProg)
        parametros.Add(_ItensRevisaoProgramada.Parameters.NumPat_ItensRevProg, NumPat_ItensRevProg)
        parametros.Add(_ItensRevisaoProgramada.Parameters.NumRevProg_ItensRevProg, NumRevProg_ItensRevProg)
        parametros.Add(_ItensRevisaoProgramada.Parameters.NumSeq_ItensRevProg, NumSeq_ItensRevProg)

        ' The declaration text built from the four parameters comes first in sqlTotal, and the
        ' SELECT is appended after it.
        Dim sqlTotal As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' strWhere is still empty at this point, so this line ends the text with "WHERE " and
        ' nothing after it. The key condition from GetWherePrimaryKey is assigned on the next line
        ' and appended only in the Return. The declaration text, the SELECT and the key condition
        ' must stay in that order.
        sqlTotal = sqlTotal & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        ' GetWherePrimaryKey gives the key condition, which the base class builds. Its text is
        ' joined to the command only in the Return below.
        strWhere = MyBase.GetWherePrimaryKey()


        ' LoadFromSql receives the combined text together with the same dictionary, so the key
        ' values travel beside the text rather than inside it.
        Return MyBase.LoadFromSql(sqlTotal & strWhere, parametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' The cached COM view of the column names. It stays Nothing until ColumnNamesCOM first runs.
    ''' </summary>
    Private zw As ItensRevisaoProgramadaColumnNames

    ''' <summary>
    ''' One instance is created on the first call and reused after that.
    ''' </summary>
    Public Function ColumnNamesCOM() As ItensRevisaoProgramadaColumnNames
        ' The test on Nothing makes every call after the first return the same instance.
        If zw Is Nothing Then
            zw = New ItensRevisaoProgramadaColumnNames()
        End If
        Return zw
    End Function

    ''' <summary>
    ''' Builds the INSERT from the parameters CreateParameters appends, rather than from a fixed
    ''' text, so column list and markers always match that list.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        ' CommandClass is the creatable class behind the Command interface used for the return
        ' type.
        Dim cmd As Command = new CommandClass()
        Dim nomeCampos As StringBuilder = new StringBuilder()
        Dim valores As StringBuilder = new StringBuilder()
        ' adCmdText marks the text as a plain SQL statement, not a stored procedure or table name.
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' This must run before the loop, which reads cmd.Parameters to build both the column list
        ' and the markers.
        CreateParameters(cmd)
        For Each param As Parameter In cmd.Parameters
            ' The column name is the parameter name with every "@" removed. Each parameter name
            ' must therefore be its column name with a leading "@", and no other "@".
            nomeCampos.Append("[").Append(param.Name.Replace("@", "")).Append("],")
            ' One ? per parameter, so the marker count always equals the column count.
            valores.Append("?,")
        Next
        ' With the thirteen parameters from CreateParameters, this gives INSERT INTO
        ' [ItensRevisaoProgramada]
        ' ([CodRevProg_ItensRevProg],[NumPat_ItensRevProg],...,[UsrAlt_ItensRevProg]) VALUES
        ' (?,?,?,?,?,?,?,?,?,?,?,?,?). The ? markers are positional, so values bind in the order
        ' the parameters were appended. ToString(0, Length - 1) drops the trailing comma. On a
        ' command with no parameters the length would be -1 and ToString would throw;
        ' CreateParameters always appends thirteen.
        cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource ,nomeCampos.ToString(0, nomeCampos.Length -1), valores.ToString(0, valores.Length -1))
        Return cmd 
    End Function

    ''' <summary>
    ''' Update path. The parameter list is the same as for the insert, so GetSQLUpdate sees all
    ''' thirteen columns, key columns included.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Appends the thirteen parameters that GetSQLUpdate reads on the next line.
        CreateParameters(cmd)
        ' The same thirteen-parameter list as the insert; GetSQLUpdate builds the text from it.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Builds a DELETE from the four key parameters and the base key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim pkWhere As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
            


            ' Only the four key parameters are appended, in GetPrimaryKeyFields order. The other
            ' columns play no part in a delete.
            cmd.Parameters.Append(_ItensRevisaoProgramada.Parameters.CodRevProg_ItensRevProg)


            cmd.Parameters.Append(_ItensRevisaoProgramada.Parameters.NumPat_ItensRevProg)


            cmd.Parameters.Append(_ItensRevisaoProgramada.Parameters.NumRevProg_ItensRevProg)


            cmd.Parameters.Append(_ItensRevisaoProgramada.Parameters.NumSeq_ItensRevProg)

        ' CriaDeclaracaoParametros is given the command here, whereas LoadByPrimaryKey passes it a
        ' ListDictionary of the same key parameters.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The DELETE is appended after the declaration text already in CommandText, so the
        ' declarations come first in the statement.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey
        ' The command carries only the four key parameters in the order the key condition expects.
        Return cmd
    End Function

    ''' <summary>
    ''' The append order here fixes the column order in the INSERT and the order in which values
    ''' bind to its ? markers. The four key columns come first, in the same order as
    ''' GetPrimaryKeyFields. GetUpdateCommand receives this same list.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' Key columns first, in GetPrimaryKeyFields order: CodRevProg, NumPat, NumRevProg, then
        ' NumSeq.
        cmd.Parameters.Append(_ItensRevisaoProgramada.Parameters.CodRevProg_ItensRevProg)
        cmd.Parameters.Append(_ItensRevisaoProgramada.Parameters.NumPat_ItensRevProg)
        cmd.Parameters.Append(_ItensRevisaoProgramada.Parameters.NumRevProg_ItensRevProg)
        cmd.Parameters.Append(_ItensRevisaoProgramada.Parameters.NumSeq_ItensRevProg)
        ' Non-key columns start here. Their order decides where each appears in the INSERT column
        ' list.
        cmd.Parameters.Append(_ItensRevisaoProgramada.Parameters.CodIns_ItensRevProg)
        cmd.Parameters.Append(_ItensRevisaoProgramada.Parameters.Quantidade_ItensRevProg)
        cmd.Parameters.Append(_ItensRevisaoProgramada.Parameters.CodUn_ItensRevProg)
        cmd.Parameters.Append(_ItensRevisaoProgramada.Parameters.ValorUnit_ItensRevProg)
        cmd.Parameters.Append(_ItensRevisaoProgramada.Parameters.Tarefa_ItensRevProg)
        cmd.Parameters.Append(_ItensRevisaoProgramada.Parameters.Origem_ItensRevProg)
        cmd.Parameters.Append(_ItensRevisaoProgramada.Parameters.CodSubGrPat_ItensRevProg)
        cmd.Parameters.Append(_ItensRevisaoProgramada.Parameters.DataAlt_ItensRevProg)
        ' Thirteenth and last parameter. Adding a column means a new Append here, a Parameters
        ' property and a ColumnNames constant.
        cmd.Parameters.Append(_ItensRevisaoProgramada.Parameters.UsrAlt_ItensRevProg)

    End Sub

    ''' <summary>
    ''' The base class uses these names as the key. The order must match the parameter order in
    ''' LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' In VB, the bound 3 is the last index, so this allocates four slots, 0 to 3, one per key
        ' column.
        Dim fields As String() = New String(3) {}
        ' The literals here repeat the ColumnNames constants, so a rename has to change both.
        fields(0) = "CodRevProg_ItensRevProg"
        fields(1) = "NumPat_ItensRevProg"
        fields(2) = "NumRevProg_ItensRevProg"
        fields(3) = "NumSeq_ItensRevProg"
        Return fields
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so the cost
    ''' grows with Index. An Index at or past RowCount steps RowCount - 1 times from the first row,
    ''' which leaves the cursor on the last row. An Index of zero or less stays on the first row.
    ''' With 5 rows, Item(2) makes two MoveNext calls and lands on the third row, and Item(9) makes
    ''' four.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' This test runs before the one for zero. On an empty set (RowCount 0), any Index of zero
        ' or more takes this branch, and the loop below runs no times.
        If Index >= Me.RowCount Then
            ' Rewind first, so the steps below are counted from the first row and not from
            ' wherever the cursor was.
            Me.Rewind()
            ' The upper bound RowCount - 2 means RowCount - 1 steps. With RowCount 1 the bound is
            ' -1 and the loop does not run, so the cursor stays on the only row.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Exit Sub
        End If
        ' Reached only when Index is below RowCount. A negative Index such as -3 ends here on the
        ' first row.
        If Index <= 0 Then
            Me.Rewind()
            Exit Sub
        End If
        ' Reached only for 0 < Index < RowCount, so each MoveNext below stays within the rows.
        Me.Rewind()
        ' Runs Index times. Item(1) makes one MoveNext and lands on the second row.
        For i As Integer = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub

#End Region 

#Region "Query Builder" 

    ''' <summary>
    ''' Wraps one JoinParameter of the query. Conditions are keyed by column name, so asking twice
    ''' for the same column returns the existing condition rather than adding a second one.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' Stores the given JoinParameter and no copy of it, so conditions added through this
        ''' clause live in that JoinParameter.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is built on first read around the same JoinParameter and reused afterwards.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Passes the name straight to the JoinParameter, which lists it as a column of the joined
        ''' table in the result.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears, on the JoinParameter, every result column added through AddResultColumn.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only derived join clauses can empty the conditions. The _J fields of this
        ''' clause are also set back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The JoinParameter's conditions are emptied first. The _J slots are then cleared, so
            ' no slot keeps a condition the parameter no longer holds.
            Me._joinparameter.JoinConditions.Clear()
            Me._CodRevProg_ItensRevProg_J = Nothing
            Me._NumPat_ItensRevProg_J = Nothing
            Me._NumRevProg_ItensRevProg_J = Nothing
            Me._NumSeq_ItensRevProg_J = Nothing
            Me._CodIns_ItensRevProg_J = Nothing
            Me._Quantidade_ItensRevProg_J = Nothing
            Me._CodUn_ItensRevProg_J = Nothing
            Me._ValorUnit_ItensRevProg_J = Nothing
            Me._Tarefa_ItensRevProg_J = Nothing
            Me._Origem_ItensRevProg_J = Nothing
            Me._CodSubGrPat_ItensRevProg_J = Nothing
            Me._DataAlt_ItensRevProg_J = Nothing
            Me._UsrAlt_ItensRevProg_J = Nothing
        End Sub

        ''' <summary>
        ''' The key is the bare column name when FromJoinClause is Nothing, and "[alias].[column]"
        ''' otherwise. For example, alias R with CodRevProg gives "[R].[CodRevProg_ItensRevProg]".
        ''' When the key already exists, the stored condition is returned unchanged.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String
            If FromJoinClause Is Nothing Then
                ' With no FromJoinClause, "@NumPat_ItensRevProg" becomes "NumPat_ItensRevProg",
                ' the same key the tear-off properties use, so both paths share one entry per
                ' column.
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' The alias comes from the other clause's JoinParameter, so the key names a column
                ' of that joined table.
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' The lookup comes before the add, so a duplicate key returns the stored condition and
            ' ignores the Operand passed this time.
            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = Me._joinparameter.JoinConditions(columnName)
            Else
                ' New conditions are created with the given operand and no table name.
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Added to the JoinParameter, where the ContainsKey check above will find it next
                ' time.
                Me._joinparameter.AddJoinCondition(condition)
            End If
            Return condition
        End Function

        <ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Receives the JoinParameter itself, not the JoinClause, so its lookups and additions
            ''' go directly to the stored conditions.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodRevProg_ItensRevProg() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodRevProg_ItensRevProg) Then
                        condition = Me._clause.JoinConditions(ColumnNames.CodRevProg_ItensRevProg)
                    Else
                        ' Unlike the where tear-off, this one looks the column up first, so
                        ' repeated reads return one condition. The key is the bare column name,
                        ' and the table is ItensRevisaoProgramada.
                        condition = New JoinCondition(ColumnNames.CodRevProg_ItensRevProg, Parameters.CodRevProg_ItensRevProg, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRevisaoProgramada")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumPat_ItensRevProg() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPat_ItensRevProg) Then
                        condition = Me._clause.JoinConditions(ColumnNames.NumPat_ItensRevProg)
                    Else
                        ' Same lookup-then-add rule for the second key column, with the table
                        ' given as ItensRevisaoProgramada.
                        condition = New JoinCondition(ColumnNames.NumPat_ItensRevProg, Parameters.NumPat_ItensRevProg, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRevisaoProgramada")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumRevProg_ItensRevProg() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumRevProg_ItensRevProg) Then
                        condition = Me._clause.JoinConditions(ColumnNames.NumRevProg_ItensRevProg)
                    Else
                        condition = New JoinCondition(ColumnNames.NumRevProg_ItensRevProg, Parameters.NumRevProg_ItensRevProg, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRevisaoProgramada")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumSeq_ItensRevProg() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSeq_ItensRevProg) Then
                        condition = Me._clause.JoinConditions(ColumnNames.NumSeq_ItensRevProg)
                    Else
                        condition = New JoinCondition(ColumnNames.NumSeq_ItensRevProg, Parameters.NumSeq_ItensRevProg, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRevisaoProgramada")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CodIns_ItensRevProg() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodIns_ItensRevProg) Then
                        condition = Me._clause.JoinConditions(ColumnNames.CodIns_ItensRevProg)
                    Else
                        ' String column condition, using Operand.Equal and the VarChar parameter.
                        condition = New JoinCondition(ColumnNames.CodIns_ItensRevProg, Parameters.CodIns_ItensRevProg, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRevisaoProgramada")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Quantidade_ItensRevProg() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Quantidade_ItensRevProg) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Quantidade_ItensRevProg)
                    Else
                        condition = New JoinCondition(ColumnNames.Quantidade_ItensRevProg, Parameters.Quantidade_ItensRevProg, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRevisaoProgramada")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CodUn_ItensRevProg() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodUn_ItensRevProg) Then
                        condition = Me._clause.JoinConditions(ColumnNames.CodUn_ItensRevProg)
                    Else
                        condition = New JoinCondition(ColumnNames.CodUn_ItensRevProg, Parameters.CodUn_ItensRevProg, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRevisaoProgramada")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property ValorUnit_ItensRevProg() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorUnit_ItensRevProg) Then
                        condition = Me._clause.JoinConditions(ColumnNames.ValorUnit_ItensRevProg)
                    Else
                        ' Condition on the Double column, keyed by its bare name.
                        condition = New JoinCondition(ColumnNames.ValorUnit_ItensRevProg, Parameters.ValorUnit_ItensRevProg, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRevisaoProgramada")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Tarefa_ItensRevProg() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tarefa_ItensRevProg) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Tarefa_ItensRevProg)
                    Else
                        condition = New JoinCondition(ColumnNames.Tarefa_ItensRevProg, Parameters.Tarefa_ItensRevProg, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRevisaoProgramada")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Origem_ItensRevProg() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Origem_ItensRevProg) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Origem_ItensRevProg)
                    Else
                        condition = New JoinCondition(ColumnNames.Origem_ItensRevProg, Parameters.Origem_ItensRevProg, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRevisaoProgramada")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CodSubGrPat_ItensRevProg() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodSubGrPat_ItensRevProg) Then
                        condition = Me._clause.JoinConditions(ColumnNames.CodSubGrPat_ItensRevProg)
                    Else
                        condition = New JoinCondition(ColumnNames.CodSubGrPat_ItensRevProg, Parameters.CodSubGrPat_ItensRevProg, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRevisaoProgramada")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DataAlt_ItensRevProg() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_ItensRevProg) Then
                        condition = Me._clause.JoinConditions(ColumnNames.DataAlt_ItensRevProg)
                    Else
                        ' DateTime condition, added only when no condition for DataAlt exists yet.
                        condition = New JoinCondition(ColumnNames.DataAlt_ItensRevProg, Parameters.DataAlt_ItensRevProg, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRevisaoProgramada")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ItensRevProg() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_ItensRevProg) Then
                        condition = Me._clause.JoinConditions(ColumnNames.UsrAlt_ItensRevProg)
                    Else
                        condition = New JoinCondition(ColumnNames.UsrAlt_ItensRevProg, Parameters.UsrAlt_ItensRevProg, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRevisaoProgramada")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter whose JoinConditions are both searched and added to.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Caches on top of the tear-off's own lookup. The cache lives in this JoinClause only.
        ''' </summary>
        Public ReadOnly Property CodRevProg_ItensRevProg() As JoinCondition
            Get
                ' A second cache on top of the tear-off's lookup. Without it, each read would
                ' still return the stored condition, just after a dictionary lookup.
                If _CodRevProg_ItensRevProg_J Is Nothing Then
                    _CodRevProg_ItensRevProg_J = TearOff.CodRevProg_ItensRevProg
                End If
                Return _CodRevProg_ItensRevProg_J
            End Get
        End Property

        Public ReadOnly Property NumPat_ItensRevProg() As JoinCondition
            Get
                If _NumPat_ItensRevProg_J Is Nothing Then
                    _NumPat_ItensRevProg_J = TearOff.NumPat_ItensRevProg
                End If
                Return _NumPat_ItensRevProg_J
            End Get
        End Property

        Public ReadOnly Property NumRevProg_ItensRevProg() As JoinCondition
            Get
                If _NumRevProg_ItensRevProg_J Is Nothing Then
                    _NumRevProg_ItensRevProg_J = TearOff.NumRevProg_ItensRevProg
                End If
                Return _NumRevProg_ItensRevProg_J
            End Get
        End Property

        Public ReadOnly Property NumSeq_ItensRevProg() As JoinCondition
            Get
                If _NumSeq_ItensRevProg_J Is Nothing Then
                    _NumSeq_ItensRevProg_J = TearOff.NumSeq_ItensRevProg
                End If
                Return _NumSeq_ItensRevProg_J
            End Get
        End Property

        Public ReadOnly Property CodIns_ItensRevProg() As JoinCondition
            Get
                If _CodIns_ItensRevProg_J Is Nothing Then
                    ' Cached CodIns condition. ClearJoinConditions resets this slot to Nothing.
                    _CodIns_ItensRevProg_J = TearOff.CodIns_ItensRevProg
                End If
                Return _CodIns_ItensRevProg_J
            End Get
        End Property

        Public ReadOnly Property Quantidade_ItensRevProg() As JoinCondition
            Get
                If _Quantidade_ItensRevProg_J Is Nothing Then
                    _Quantidade_ItensRevProg_J = TearOff.Quantidade_ItensRevProg
                End If
                Return _Quantidade_ItensRevProg_J
            End Get
        End Property

        Public ReadOnly Property CodUn_ItensRevProg() As JoinCondition
            Get
                If _CodUn_ItensRevProg_J Is Nothing Then
                    _CodUn_ItensRevProg_J = TearOff.CodUn_ItensRevProg
                End If
                Return _CodUn_ItensRevProg_J
            End Get
        End Property

        Public ReadOnly Property ValorUnit_ItensRevProg() As JoinCondition
            Get
                If _ValorUnit_ItensRevProg_J Is Nothing Then
                    _ValorUnit_ItensRevProg_J = TearOff.ValorUnit_ItensRevProg
                End If
                Return _ValorUnit_ItensRevProg_J
            End Get
        End Property

        Public ReadOnly Property Tarefa_ItensRevProg() As JoinCondition
            Get
                If _Tarefa_ItensRevProg_J Is Nothing Then
                    _Tarefa_ItensRevProg_J = TearOff.Tarefa_ItensRevProg
                End If
                Return _Tarefa_ItensRevProg_J
            End Get
        End Property

        Public ReadOnly Property Origem_ItensRevProg() As JoinCondition
            Get
                If _Origem_ItensRevProg_J Is Nothing Then
                    _Origem_ItensRevProg_J = TearOff.Origem_ItensRevProg
                End If
                Return _Origem_ItensRevProg_J
            End Get
        End Property

        Public ReadOnly Property CodSubGrPat_ItensRevProg() As JoinCondition
            Get
                If _CodSubGrPat_ItensRevProg_J Is Nothing Then
                    _CodSubGrPat_ItensRevProg_J = TearOff.CodSubGrPat_ItensRevProg
                End If
                Return _CodSubGrPat_ItensRevProg_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_ItensRevProg() As JoinCondition
            Get
                If _DataAlt_ItensRevProg_J Is Nothing Then
                    _DataAlt_ItensRevProg_J = TearOff.DataAlt_ItensRevProg
                End If
                Return _DataAlt_ItensRevProg_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ItensRevProg() As JoinCondition
            Get
                If _UsrAlt_ItensRevProg_J Is Nothing Then
                    ' Last cached join property, with the same Nothing test as the others.
                    _UsrAlt_ItensRevProg_J = TearOff.UsrAlt_ItensRevProg
                End If
                Return _UsrAlt_ItensRevProg_J
            End Get
        End Property

        ''' <summary>
        ''' One slot per column. These are cleared only by ClearJoinConditions.
        ''' </summary>
        Private _CodRevProg_ItensRevProg_J As JoinCondition = Nothing
        Private _NumPat_ItensRevProg_J As JoinCondition = Nothing
        Private _NumRevProg_ItensRevProg_J As JoinCondition = Nothing
        Private _NumSeq_ItensRevProg_J As JoinCondition = Nothing
        Private _CodIns_ItensRevProg_J As JoinCondition = Nothing
        Private _Quantidade_ItensRevProg_J As JoinCondition = Nothing
        Private _CodUn_ItensRevProg_J As JoinCondition = Nothing
        Private _ValorUnit_ItensRevProg_J As JoinCondition = Nothing
        Private _Tarefa_ItensRevProg_J As JoinCondition = Nothing
        Private _Origem_ItensRevProg_J As JoinCondition = Nothing
        Private _CodSubGrPat_ItensRevProg_J As JoinCondition = Nothing
        Private _DataAlt_ItensRevProg_J As JoinCondition = Nothing
        Private _UsrAlt_ItensRevProg_J As JoinCondition = Nothing
        ''' <summary>
        ''' Shared by AddJoinCondition, the result-column methods and the tear-off.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Created lazily by TearOff around _joinparameter.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Inherits the join list and shadows its indexer, so lookups by alias return JoinClause
    ''' wrappers in place of the raw JoinParameter.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause on every read, so the per-column cache of an earlier wrapper is
        ''' not reused. The conditions themselves live in the shared JoinParameter. An alias not in
        ''' the list gives Nothing.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim clause As JoinClause
                ' Contains guards the lookup, so an unknown alias gives Nothing instead of
                ' reaching MyBase.Item.
                If MyBase.Contains(JoinedAlias) Then
                    clause = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    clause = Nothing
                End If
                Return clause
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The proxy is created once and handed to Query.SetJoins on first read. Later joins go through
    ''' that same instance.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The Nothing test makes SetJoins run once per entity, on the first Joins read.
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                ' The Query is handed this proxy, so joins added through Joins are the ones the
                ' Query holds.
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Holds the single JoinsProxy for this entity.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
#End Region  

#Region "Validation"

    ''' <summary>
    ''' The single set of checks run by Insert, Alter and AddNew(info) before any write.
    ''' </summary>
    Private Sub ValidaDados(ByVal objItensRevisaoProgramadaInfo As ItensRevisaoProgramadaInfo)
        ' Delegates to ValidaDadosNotNull, which builds the error list and throws.
        Try
            ValidaDadosNotNull(objItensRevisaoProgramadaInfo)

        Catch ex As Exception
            ' Throw with no operand rethrows the same exception and keeps its original stack
            ' trace.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodRevProg_ItensRevProg As Integer, ByVal NumPat_ItensRevProg As Integer, ByVal NumRevProg_ItensRevProg As Integer, ByVal NumSeq_ItensRevProg As Integer)
        Try
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only CodIns, CodUn and DataAlt are checked. The two strings count as missing only when they
    ''' are Nothing, so an empty string passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objItensRevisaoProgramadaInfo As ItensRevisaoProgramadaInfo)
        ' Collects the names of missing columns. Each name is followed by a comma.
        Dim listaNull As String = ""

        Try
            ' Tested with Is Nothing, so a CodIns of "" is accepted here.
            If objItensRevisaoProgramadaInfo.CodIns_ItensRevProg Is Nothing Then
                listaNull &= "CodIns_ItensRevProg,"
            End If


            ' Same Nothing-only test as CodIns: an empty unit string passes.
            If objItensRevisaoProgramadaInfo.CodUn_ItensRevProg Is Nothing Then
                listaNull &= "CodUn_ItensRevProg,"
            End If


            If objItensRevisaoProgramadaInfo.DataAlt_ItensRevProg = "#12:00:00 AM#" Then
                listaNull &= "DataAlt_ItensRevProg,"
            End If


            ' All three checks run before the throw, so one exception lists every missing column,
            ' for example "CodIns_ItensRevProg,DataAlt_ItensRevProg,", with the trailing comma
            ' kept.
            If listaNull <> "" Then
                ' Thrown only when at least one check added a name to listaNull. The list goes in
                ' the second argument.
                Throw New ExceptionValoresInvalidos("", listaNull)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Writes the info into the loaded rows, either into a new row or over an existing row with the
    ''' same key.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objItensRevisaoProgramadaInfo As ItensRevisaoProgramadaInfo)
        Try
            ' Validation runs before any row is added or positioned. An info that fails it leaves
            ' the loaded rows as they were.
            ValidaDados(objItensRevisaoProgramadaInfo)


            ' When rows are already loaded, a row with the same key is looked up first. If one is
            ' found, the assignments below overwrite that row instead of adding a second row with
            ' a duplicate key.
            If MyBase.RowCount <> 0 Then
                ' The lookup uses the whole info. The EOF test on the next line is how this code
                ' tells that no row matched.
                MyBase.FindByPrimaryKey(objItensRevisaoProgramadaInfo)
                If (Me.DefaultView.EOF) = True Then
                    ' A new row is added only when the lookup ends at EOF, that is, when no loaded
                    ' row has this key.
                    MyBase.AddNew()
                End If
            Else
                ' An empty set cannot hold a matching key, so a row is added without a lookup.
                MyBase.AddNew()
            End If


            ' The four key columns are written first, whether the row is new or already existed.
            CodRevProg_ItensRevProg = objItensRevisaoProgramadaInfo.CodRevProg_ItensRevProg

            NumPat_ItensRevProg = objItensRevisaoProgramadaInfo.NumPat_ItensRevProg

            NumRevProg_ItensRevProg = objItensRevisaoProgramadaInfo.NumRevProg_ItensRevProg

            NumSeq_ItensRevProg = objItensRevisaoProgramadaInfo.NumSeq_ItensRevProg

            ' CodIns has already passed the Nothing check in ValidaDados, so a non-Nothing string
            ' is written here.
            CodIns_ItensRevProg = objItensRevisaoProgramadaInfo.CodIns_ItensRevProg


            ' Only Quantidade, Tarefa and UsrAlt carry a null over from the info. Every other
            ' column is always assigned the info's value as it stands.
            If objItensRevisaoProgramadaInfo.IsColumnNull(objItensRevisaoProgramadaInfo.ColumnNames.Quantidade_ItensRevProg) Then
                MyBase.SetColumnNull(objItensRevisaoProgramadaInfo.ColumnNames.Quantidade_ItensRevProg)
            Else
                Quantidade_ItensRevProg = objItensRevisaoProgramadaInfo.Quantidade_ItensRevProg
            End If


            ' CodUn is written as it stands, also after passing the Nothing check.
            CodUn_ItensRevProg = objItensRevisaoProgramadaInfo.CodUn_ItensRevProg

            ValorUnit_ItensRevProg = objItensRevisaoProgramadaInfo.ValorUnit_ItensRevProg


            If objItensRevisaoProgramadaInfo.IsColumnNull(objItensRevisaoProgramadaInfo.ColumnNames.Tarefa_ItensRevProg) Then
                MyBase.SetColumnNull(objItensRevisaoProgramadaInfo.ColumnNames.Tarefa_ItensRevProg)
            Else
                Tarefa_ItensRevProg = objItensRevisaoProgramadaInfo.Tarefa_ItensRevProg
            End If


            ' Origem is copied without a null test, unlike Tarefa just above.
            Origem_ItensRevProg = objItensRevisaoProgramadaInfo.Origem_ItensRevProg

            CodSubGrPat_ItensRevProg = objItensRevisaoProgramadaInfo.CodSubGrPat_ItensRevProg

            ' DataAlt is copied unconditionally after validation.
            DataAlt_ItensRevProg = objItensRevisaoProgramadaInfo.DataAlt_ItensRevProg


            If objItensRevisaoProgramadaInfo.IsColumnNull(objItensRevisaoProgramadaInfo.ColumnNames.UsrAlt_ItensRevProg) Then
                MyBase.SetColumnNull(objItensRevisaoProgramadaInfo.ColumnNames.UsrAlt_ItensRevProg)
            Else
                UsrAlt_ItensRevProg = objItensRevisaoProgramadaInfo.UsrAlt_ItensRevProg
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs first, so an info missing CodIns, CodUn or DataAlt never reaches the base
    ''' insert.
    ''' </summary>
    Public Sub Insert(ByVal objItensRevisaoProgramadaInfo As ItensRevisaoProgramadaInfo)
        ' The Catch only rethrows, so the exception from ValidaDados or MyBase.Insert reaches the
        ' caller as raised.
        Try
            ValidaDados(objItensRevisaoProgramadaInfo)
            ' The base insert receives the same info that was validated.
            MyBase.Insert(objItensRevisaoProgramadaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same check as Insert, run before the base update.
    ''' </summary>
    Public Sub Alter(ByVal objItensRevisaoProgramadaInfo As ItensRevisaoProgramadaInfo)
        Try
            ValidaDados(objItensRevisaoProgramadaInfo)
            ' The base update runs only after ValidaDados returns without throwing.
            MyBase.Alter(objItensRevisaoProgramadaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by key alone; no other member of the info is needed.
    ''' </summary>
    Public Sub Delete(ByVal CodRevProg_ItensRevProg As Integer, ByVal NumPat_ItensRevProg As Integer, ByVal NumRevProg_ItensRevProg As Integer, ByVal NumSeq_ItensRevProg As Integer)
        Try

            ValidaDELETE(CodRevProg_ItensRevProg,NumPat_ItensRevProg,NumRevProg_ItensRevProg,NumSeq_ItensRevProg)
            ' A fresh info with only the key members set. Delete(info) reads only those four
            ' members from it for its own lookup.
            Dim tmpItensRevisaoProgramadaInfo As ItensRevisaoProgramadaInfo = New ItensRevisaoProgramadaInfo
            tmpItensRevisaoProgramadaInfo.CodRevProg_ItensRevProg = CodRevProg_ItensRevProg
            tmpItensRevisaoProgramadaInfo.NumPat_ItensRevProg = NumPat_ItensRevProg
            tmpItensRevisaoProgramadaInfo.NumRevProg_ItensRevProg = NumRevProg_ItensRevProg
            tmpItensRevisaoProgramadaInfo.NumSeq_ItensRevProg = NumSeq_ItensRevProg
            ' MyClass binds to the Delete(info) defined in this class even if a derived class
            ' overrides it, so the local-row cleanup there always runs. The info built here
            ' carries only the four key values.
            MyClass.Delete(tmpItensRevisaoProgramadaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row in the database, then removes the matching loaded row, if there is one, and
    ''' accepts that change locally.
    ''' </summary>
    Public Sub Delete(ByVal objItensRevisaoProgramadaInfo As ItensRevisaoProgramadaInfo)
        Dim objItensRevisaoProgramada As New ItensRevisaoProgramada
        Try

            ValidaDELETE(objItensRevisaoProgramadaInfo.CodRevProg_ItensRevProg,objItensRevisaoProgramadaInfo.NumPat_ItensRevProg,objItensRevisaoProgramadaInfo.NumRevProg_ItensRevProg,objItensRevisaoProgramadaInfo.NumSeq_ItensRevProg)
            ' The database row is removed first. If that call throws, the loaded rows are not
            ' touched.
            MyBase.Delete(objItensRevisaoProgramadaInfo)


            ' When rows are loaded, the matching row is also dropped from them, so the set stays
            ' in step with the database delete above. With no rows loaded there is nothing to
            ' find, and the cursor is left alone.
            If MyBase.RowCount <> 0 Then
                ' The position and filter are stored before the key lookup, so they can be
                ' restored once the local row has been removed.
                Me.ArmazenarPosicaoEFiltro()
                ' A separate key-only info is used for the lookup, so FindByPrimaryKey sees just
                ' the four key values.
                Dim ipkinfo As New ItensRevisaoProgramadaInfo


            ipkinfo.CodRevProg_ItensRevProg = objItensRevisaoProgramadaInfo.CodRevProg_ItensRevProg

            ipkinfo.NumPat_ItensRevProg = objItensRevisaoProgramadaInfo.NumPat_ItensRevProg

            ipkinfo.NumRevProg_ItensRevProg = objItensRevisaoProgramadaInfo.NumRevProg_ItensRevProg

            ipkinfo.NumSeq_ItensRevProg = objItensRevisaoProgramadaInfo.NumSeq_ItensRevProg

                ' FindByPrimaryKey moves the cursor. ArmazenarPosicaoEFiltro, called above, kept
                ' the earlier position so it can be restored.
                MyBase.FindByPrimaryKey(ipkinfo)
                If (Not (Me.DefaultView.EOF) = True) Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' The row is already gone from the database, so this local delete is accepted
                    ' right away, for the current row only.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a row was found, so the position and filter come back in
                ' both cases.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Builds a new info from the current row. With no current row, the info comes back as
    ''' constructed.
    ''' </summary>
    Public Function GetInfoData() As ItensRevisaoProgramadaInfo

        Dim otmpItensRevisaoProgramadaInfo As New ItensRevisaoProgramadaInfo
        ' The fields are copied only when there is a current row, that is, when the view is at
        ' neither BOF nor EOF. Otherwise the info comes back with the values it was created with.
        If (Me.DefaultView.EOF = False) AndAlso (Me.DefaultView.BOF = False) Then

            ' Key members are copied first. They are read through the typed getters, not tested
            ' for null.
            otmpItensRevisaoProgramadaInfo.CodRevProg_ItensRevProg = CodRevProg_ItensRevProg

            otmpItensRevisaoProgramadaInfo.NumPat_ItensRevProg = NumPat_ItensRevProg

            otmpItensRevisaoProgramadaInfo.NumRevProg_ItensRevProg = NumRevProg_ItensRevProg

            otmpItensRevisaoProgramadaInfo.NumSeq_ItensRevProg = NumSeq_ItensRevProg

            ' CodIns is copied without an IsColumnNull test, so a null is read through GetString.
            otmpItensRevisaoProgramadaInfo.CodIns_ItensRevProg = CodIns_ItensRevProg

            ' For a null column nothing is copied, and the info keeps the value it was created
            ' with for that member.
            If Not Me.IsColumnNull("Quantidade_ItensRevProg") Then
                otmpItensRevisaoProgramadaInfo.Quantidade_ItensRevProg = Quantidade_ItensRevProg
            End If

            ' CodUn is copied unconditionally, like CodIns.
            otmpItensRevisaoProgramadaInfo.CodUn_ItensRevProg = CodUn_ItensRevProg

            otmpItensRevisaoProgramadaInfo.ValorUnit_ItensRevProg = ValorUnit_ItensRevProg

            If Not Me.IsColumnNull("Tarefa_ItensRevProg") Then
                otmpItensRevisaoProgramadaInfo.Tarefa_ItensRevProg = Tarefa_ItensRevProg
            End If

            otmpItensRevisaoProgramadaInfo.Origem_ItensRevProg = Origem_ItensRevProg

            otmpItensRevisaoProgramadaInfo.CodSubGrPat_ItensRevProg = CodSubGrPat_ItensRevProg

            ' DataAlt is copied unconditionally through the DateTime getter.
            otmpItensRevisaoProgramadaInfo.DataAlt_ItensRevProg = DataAlt_ItensRevProg

            If Not Me.IsColumnNull("UsrAlt_ItensRevProg") Then
                otmpItensRevisaoProgramadaInfo.UsrAlt_ItensRevProg = UsrAlt_ItensRevProg
            End If

        End If
        Return otmpItensRevisaoProgramadaInfo
    End Function

End Class
