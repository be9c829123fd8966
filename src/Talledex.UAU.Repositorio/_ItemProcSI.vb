' Maps the ItemProcSI table onto a row-cursor entity built on SqlClientEntity. Typed and string
' accessors read and write the current row's 17 columns, and ten of those columns together form
' the key that identifies a row. Rows are loaded through LoadAll or LoadByPrimaryKey and saved
' through the overridden insert, update and delete command builders, which all take their
' parameter objects from the nested Parameters factory. Where, Aggregate and Joins hand out
' builders that are created on first use and register conditions on the entity's Query object.
' Each builder has a cached per-column path and a tear-off path that adds another entry on every
' read. The info-based AddNew, Insert and Alter check required fields before copying an
' ItemProcSIInfo into the row or handing it to the base class, while Delete and GetInfoData move
' values between an info and the table or the current row.
Option Strict On

Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
''' <summary>
''' Because the class is MustInherit, only a derived class can be instantiated. Every Overridable
''' member here can be replaced there, but the calls this class makes through MyBase skip any such
''' replacement.
''' </summary>
Public MustInherit Class _ItemProcSI
    Inherits SqlClientEntity

    ''' <summary>
    ''' A derived class's constructor runs this one first. A QuerySource it assigns afterwards
    ''' therefore replaces ItemProcSI in all SQL and where registrations built from QuerySource, but
    ''' not in the literal tag used by the join tear-off.
    ''' </summary>
    Public Sub New()
        ' QuerySource is the table name used in every SQL text here and in where registration. The
        ' join tear-off repeats the same name as a literal.
        Me.QuerySource = "ItemProcSI"
    End Sub

    ''' <summary>
    ''' Delegates unchanged, keeping the parameterless overload alongside AddNew(ItemProcSIInfo).
    ''' </summary>
    Public Overrides Sub AddNew()
        ' The AddNew(info) overload calls MyBase.AddNew directly, so an override of this
        ' parameterless AddNew in a derived class is not reached on that path.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Returns whatever LoadFromSql reports. No parameter list is passed, so no declaration text
    ''' comes before the SELECT as it does in LoadByPrimaryKey.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' Loads every row of the table with no filter.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function
    ''' <summary>
    ''' Loads the row whose ten key columns all match. The arguments are in alphabetical order,
    ''' matching GetPrimaryKeyFields. The parameters below are added in the table's column order
    ''' instead, so pass arguments by name when unsure.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( _
		ByVal Comp_itsi As String, ByVal Contrato_itsi As Int32, ByVal Empresa_itsi As Int16, ByVal InsumoPL_itsi As String, ByVal InsumoProc_itsi As String _
		, ByVal Item_itsi As String, ByVal NumProc_itsi As Int32, ByVal Obra_itsi As String, ByVal PLMes_itsi As DateTime, ByVal Prod_itsi As Int32) As Boolean

        ' Values are keyed by their parameter objects. CriaDeclaracaoParametros turns this list
        ' into declaration text that goes ahead of the SELECT.
        Dim listParameters As ListDictionary = New ListDictionary()
        ' The variable is still "" when the SELECT text is put together below, so that text ends
        ' in "WHERE " and the predicate arrives only through the Return.
        Dim wherePrimaryKey As String = ""

        ' These are the same ten keys, in the same order, as in GetDeleteCommand and as the first
        ' ten in CreateParameters.
        listParameters.Add(Parameters.Empresa_itsi, Empresa_itsi)
        listParameters.Add(Parameters.Obra_itsi, Obra_itsi)
        ' ListDictionary stores its values as Object, so the Int32 and Int16 arguments are boxed
        ' as they are added. The String and DateTime arguments go in the same way.
        listParameters.Add(Parameters.NumProc_itsi, NumProc_itsi)
        listParameters.Add(Parameters.InsumoProc_itsi, InsumoProc_itsi)
        listParameters.Add(Parameters.Item_itsi, Item_itsi)
        listParameters.Add(Parameters.Prod_itsi, Prod_itsi)
        listParameters.Add(Parameters.Contrato_itsi, Contrato_itsi)
        listParameters.Add(Parameters.Comp_itsi, Comp_itsi)
        listParameters.Add(Parameters.InsumoPL_itsi, InsumoPL_itsi)
        ' PLMes_itsi is the only DateTime key. Its value is paired with the DateTime parameter
        ' that Parameters.PLMes_itsi creates.
        listParameters.Add(Parameters.PLMes_itsi, PLMes_itsi)
        Dim sqlDecl As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
        ' With the table name set in the constructor, this line yields "SELECT * FROM [ItemProcSI]
        ' WHERE " after the declarations, because wherePrimaryKey is still empty at this point.
        sqlDecl &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
        ' Assigning the variable here does not change sqlDecl, which was already built. The
        ' predicate reaches the SQL only through the concatenation in the Return below.
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        ' The key predicate from the base class is appended after the declarations and the SELECT
        ' text.
        Return MyBase.LoadFromSql(sqlDecl & wherePrimaryKey, listParameters)
    End Function

    ''' <summary>
    ''' Created on the first call and reused for the life of the entity.
    ''' </summary>
    Private xx As ItemProcSIColumnNames
    ''' <summary>
    ''' ItemProcSIColumnNames has no state and only returns literals, so handing every caller the
    ''' same instance cannot be told apart from creating a new one each time.
    ''' </summary>
    Public Function ColumnNamesCOM() As ItemProcSIColumnNames
        If Me.xx Is Nothing Then
            Me.xx = New ItemProcSIColumnNames
        End If
        Return Me.xx
    End Function

    ''' <summary>
    ''' One slot per column. Each slot is passed to GetField together with the column name by the
    ''' typed getters and setters.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' The slots follow the column order of CreateParameters: the ten key columns come first,
        ''' then the seven Double columns.
        ''' </summary>
        Public Property Empresa_itsi As UAUADODB.Field
        Public Property Obra_itsi As UAUADODB.Field
        Public Property NumProc_itsi As UAUADODB.Field
        Public Property InsumoProc_itsi As UAUADODB.Field
        Public Property Item_itsi As UAUADODB.Field
        Public Property Prod_itsi As UAUADODB.Field
        Public Property Contrato_itsi As UAUADODB.Field
        Public Property Comp_itsi As UAUADODB.Field
        Public Property InsumoPL_itsi As UAUADODB.Field
        Public Property PLMes_itsi As UAUADODB.Field
        ''' <summary>
        ''' From here on the slots belong to the non-key columns, all of which are read and written
        ''' as Double.
        ''' </summary>
        Public Property Qtde_itsi As UAUADODB.Field
        Public Property Preco_itsi As UAUADODB.Field
        Public Property Porc_itsi As UAUADODB.Field
        Public Property ValDesconto_itsi As UAUADODB.Field
        Public Property ValAcrescimo_itsi As UAUADODB.Field
        Public Property ValParcelaExcluida_itsi As UAUADODB.Field
        Public Property PorcItem_itsi As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Each entity creates its own MyFields, so two entities never share field slots.
    ''' </summary>
    Private fields As New MyFields
#Region " Properties "
    ''' <summary>
    ''' Typed accessors for all 17 columns. The numeric and date types cannot hold NULL as a value,
    ''' so use the s_ variants below to read or write NULL.
    ''' </summary>
    Public Overridable Property Empresa_itsi() As Int16
        Get
            ' Empresa_itsi is the only Int16 column and is bound as SmallInt. It is the first key
            ' column in CreateParameters and the third in GetPrimaryKeyFields and in the
            ' LoadByPrimaryKey arguments.
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_itsi, "Empresa_itsi"))
        End Get
        Set(ByVal Value As Int16)
            ' SetShort receives the Int16 as it is. An Int16 cannot leave the SmallInt range, so
            ' no range check is needed between the two.
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_itsi, "Empresa_itsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String key bound as VarChar 5. It is the second column in CreateParameters and the eighth in
    ''' GetPrimaryKeyFields. Nothing here trims the value or checks its length.
    ''' </summary>
    Public Overridable Property Obra_itsi() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_itsi, "Obra_itsi"))
        End Get
        Set(ByVal Value As String)
            ' The parentheses make Value an expression, so even if SetString took its argument
            ' ByRef it could not write back into Value. The other string setters do the same.
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_itsi, "Obra_itsi"), (Value))
        End Set
    End Property

    ''' <summary>
    ''' Int32 key bound as Int. It is the third column in CreateParameters and the seventh in key
    ''' order.
    ''' </summary>
    Public Overridable Property NumProc_itsi() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProc_itsi, "NumProc_itsi"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumProc_itsi, "NumProc_itsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String key bound as VarChar 10. It is the fourth column in CreateParameters and the fifth in
    ''' key order.
    ''' </summary>
    Public Overridable Property InsumoProc_itsi() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.InsumoProc_itsi, "InsumoProc_itsi"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.InsumoProc_itsi, "InsumoProc_itsi"), (Value))
        End Set
    End Property

    ''' <summary>
    ''' String key bound as VarChar 50, the widest string column. It is the fifth column in
    ''' CreateParameters and the sixth in key order.
    ''' </summary>
    Public Overridable Property Item_itsi() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Item_itsi, "Item_itsi"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Item_itsi, "Item_itsi"), (Value))
        End Set
    End Property

    ''' <summary>
    ''' Int32 key bound as Int. It is the sixth column in CreateParameters and the last of the ten
    ''' in key order, so it is the final argument of LoadByPrimaryKey and Delete.
    ''' </summary>
    Public Overridable Property Prod_itsi() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Prod_itsi, "Prod_itsi"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Prod_itsi, "Prod_itsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 key bound as Int. It is the seventh column in CreateParameters and the second in key
    ''' order.
    ''' </summary>
    Public Overridable Property Contrato_itsi() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_itsi, "Contrato_itsi"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_itsi, "Contrato_itsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String key bound as VarChar 10. It is eighth in CreateParameters but first in key order, so
    ''' it is the first argument of LoadByPrimaryKey and Delete.
    ''' </summary>
    Public Overridable Property Comp_itsi() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Comp_itsi, "Comp_itsi"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Comp_itsi, "Comp_itsi"), (Value))
        End Set
    End Property

    ''' <summary>
    ''' String key bound as VarChar 10. It is ninth in CreateParameters and fourth in key order.
    ''' </summary>
    Public Overridable Property InsumoPL_itsi() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.InsumoPL_itsi, "InsumoPL_itsi"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.InsumoPL_itsi, "InsumoPL_itsi"), (Value))
        End Set
    End Property

    ''' <summary>
    ''' DateTime key, the last key column in CreateParameters and ninth in key order.
    ''' ValidaDadosNotNull treats the midnight literal as a missing value for this column.
    ''' </summary>
    Public Overridable Property PLMes_itsi() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.PLMes_itsi, "PLMes_itsi"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.PLMes_itsi, "PLMes_itsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' First of the seven non-key Double columns. It is bound as adDouble with the trailing numbers
    ''' 30 and 18S, the same as Preco_itsi.
    ''' </summary>
    Public Overridable Property Qtde_itsi() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Qtde_itsi, "Qtde_itsi"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Qtde_itsi, "Qtde_itsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Non-key Double, the twelfth column in CreateParameters and so the twelfth ? in the insert.
    ''' </summary>
    Public Overridable Property Preco_itsi() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Preco_itsi, "Preco_itsi"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Preco_itsi, "Preco_itsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This typed getter has no NULL check. Check IsColumnNull or read s_Porc_itsi first when a
    ''' NULL must be told apart, as AddNew and GetInfoData do for this column.
    ''' </summary>
    Public Overridable Property Porc_itsi() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Porc_itsi, "Porc_itsi"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Porc_itsi, "Porc_itsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Non-key Double bound with 18 and 6S. ValAcrescimo_itsi and ValParcelaExcluida_itsi are bound
    ''' the same way.
    ''' </summary>
    Public Overridable Property ValDesconto_itsi() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValDesconto_itsi, "ValDesconto_itsi"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValDesconto_itsi, "ValDesconto_itsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Non-key Double, fifteenth in CreateParameters. Like the other non-key columns it plays no
    ''' part in key lookups or deletes.
    ''' </summary>
    Public Overridable Property ValAcrescimo_itsi() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValAcrescimo_itsi, "ValAcrescimo_itsi"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValAcrescimo_itsi, "ValAcrescimo_itsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Non-key Double, sixteenth in CreateParameters, bound with 18 and 6S.
    ''' </summary>
    Public Overridable Property ValParcelaExcluida_itsi() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValParcelaExcluida_itsi, "ValParcelaExcluida_itsi"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValParcelaExcluida_itsi, "ValParcelaExcluida_itsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Last column in CreateParameters, so the insert lists it last. It is bound with 18 and 17S,
    ''' the same as Porc_itsi.
    ''' </summary>
    Public Overridable Property PorcItem_itsi() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcItem_itsi, "PorcItem_itsi"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcItem_itsi, "PorcItem_itsi"), Value)
        End Set
    End Property


    ''' <summary>
    ''' In the s_ accessors, "" stands for NULL in both directions: a NULL column reads as "", and
    ''' assigning "" sets the column to NULL. VB's = treats Nothing as equal to "", so assigning
    ''' Nothing also sets NULL. Any other text goes through the matching SetXxxAsString conversion
    ''' and then the typed property.
    ''' </summary>
    Public Overridable Property s_Empresa_itsi() As String
        Get
            ' IsColumnNull is checked first, so GetShortAsString only sees non-NULL values. An
            ' empty result therefore always means NULL and never a formatted number.
            If Me.IsColumnNull("Empresa_itsi") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_itsi, "Empresa_itsi"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only the exact empty text counts here. A value of spaces such as " " is not equal to
            ' "" and is passed on to SetShortAsString.
            If CStr(String.Empty) = Value Then
                Me.SetColumnNull("Empresa_itsi")
            Else
                ' The converted value is written through the Overridable Empresa_itsi property, so
                ' a derived override of that property also sees writes made through
                ' s_Empresa_itsi.
                Me.Empresa_itsi = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For this String column the s_ form cannot store empty text: "" becomes NULL, so only the
    ''' typed Obra_itsi setter can pass an empty string on.
    ''' </summary>
    Public Overridable Property s_Obra_itsi() As String
        Get
            If Me.IsColumnNull("Obra_itsi") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_itsi, "Obra_itsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If CStr(String.Empty) = Value Then
                Me.SetColumnNull("Obra_itsi")
            Else
                Me.Obra_itsi = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Option Strict On allows no implicit narrowing, so SetIntegerAsString has to return a type
    ''' that widens to the Int32 property it feeds.
    ''' </summary>
    Public Overridable Property s_NumProc_itsi() As String
        Get
            If Me.IsColumnNull("NumProc_itsi") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProc_itsi, "NumProc_itsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If CStr(String.Empty) = Value Then
                Me.SetColumnNull("NumProc_itsi")
            Else
                Me.NumProc_itsi = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A NULL InsumoProc_itsi reads as "", and writing that "" back calls SetColumnNull. Reading
    ''' the value and writing it back therefore keeps NULL as NULL.
    ''' </summary>
    Public Overridable Property s_InsumoProc_itsi() As String
        Get
            If Me.IsColumnNull("InsumoProc_itsi") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.InsumoProc_itsi, "InsumoProc_itsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If CStr(String.Empty) = Value Then
                Me.SetColumnNull("InsumoProc_itsi")
            Else
                Me.InsumoProc_itsi = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-text rule as the other string columns, so an Item_itsi of "" cannot be stored
    ''' through this property.
    ''' </summary>
    Public Overridable Property s_Item_itsi() As String
        Get
            If Me.IsColumnNull("Item_itsi") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Item_itsi, "Item_itsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If CStr(String.Empty) = Value Then
                Me.SetColumnNull("Item_itsi")
            Else
                Me.Item_itsi = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A NULL Prod_itsi reads as "" here. The typed Prod_itsi getter has no NULL branch of its own.
    ''' </summary>
    Public Overridable Property s_Prod_itsi() As String
        Get
            If Me.IsColumnNull("Prod_itsi") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Prod_itsi, "Prod_itsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If CStr(String.Empty) = Value Then
                Me.SetColumnNull("Prod_itsi")
            Else
                Me.Prod_itsi = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reading a NULL Contrato_itsi gives "", and writing that "" back restores NULL. The typed
    ''' Int32 property has no way to hold that state.
    ''' </summary>
    Public Overridable Property s_Contrato_itsi() As String
        Get
            If Me.IsColumnNull("Contrato_itsi") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_itsi, "Contrato_itsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If CStr(String.Empty) = Value Then
                Me.SetColumnNull("Contrato_itsi")
            Else
                Me.Contrato_itsi = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Comp_itsi is required by ValidaDadosNotNull only when it is Nothing. Setting it to "" here
    ''' makes the row value NULL, while an info's Comp_itsi stays whatever the caller set.
    ''' </summary>
    Public Overridable Property s_Comp_itsi() As String
        Get
            If Me.IsColumnNull("Comp_itsi") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Comp_itsi, "Comp_itsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If CStr(String.Empty) = Value Then
                Me.SetColumnNull("Comp_itsi")
            Else
                Me.Comp_itsi = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same NULL-as-empty rule as s_InsumoProc_itsi applies to this VarChar 10 key column.
    ''' </summary>
    Public Overridable Property s_InsumoPL_itsi() As String
        Get
            If Me.IsColumnNull("InsumoPL_itsi") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.InsumoPL_itsi, "InsumoPL_itsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If CStr(String.Empty) = Value Then
                Me.SetColumnNull("InsumoPL_itsi")
            Else
                Me.InsumoPL_itsi = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' SetDateTimeAsString decides which text formats are accepted, and GetDateTimeAsString decides
    ''' how a stored date is shown. Neither choice is made here.
    ''' </summary>
    Public Overridable Property s_PLMes_itsi() As String
        Get
            If Me.IsColumnNull("PLMes_itsi") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.PLMes_itsi, "PLMes_itsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If CStr(String.Empty) = Value Then
                Me.SetColumnNull("PLMes_itsi")
            Else
                Me.PLMes_itsi = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' GetDoubleAsString and SetDoubleAsString serve all seven Double columns, so each of them
    ''' formats and parses numbers the same way.
    ''' </summary>
    Public Overridable Property s_Qtde_itsi() As String
        Get
            If Me.IsColumnNull("Qtde_itsi") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Qtde_itsi, "Qtde_itsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If CStr(String.Empty) = Value Then
                Me.SetColumnNull("Qtde_itsi")
            Else
                Me.Qtde_itsi = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A NULL Preco_itsi reads as "", while the typed Preco_itsi getter goes straight to GetDouble.
    ''' </summary>
    Public Overridable Property s_Preco_itsi() As String
        Get
            If Me.IsColumnNull("Preco_itsi") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Preco_itsi, "Preco_itsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If CStr(String.Empty) = Value Then
                Me.SetColumnNull("Preco_itsi")
            Else
                Me.Preco_itsi = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning "" here gives the same NULL that AddNew copies from an info whose Porc_itsi is
    ''' NULL.
    ''' </summary>
    Public Overridable Property s_Porc_itsi() As String
        Get
            If Me.IsColumnNull("Porc_itsi") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Porc_itsi, "Porc_itsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If CStr(String.Empty) = Value Then
                Me.SetColumnNull("Porc_itsi")
            Else
                Me.Porc_itsi = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same Double conversion as the other non-key columns. "" clears the column to NULL.
    ''' </summary>
    Public Overridable Property s_ValDesconto_itsi() As String
        Get
            If Me.IsColumnNull("ValDesconto_itsi") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValDesconto_itsi, "ValDesconto_itsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If CStr(String.Empty) = Value Then
                Me.SetColumnNull("ValDesconto_itsi")
            Else
                Me.ValDesconto_itsi = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same Double conversion as the other non-key columns. "" clears the column to NULL.
    ''' </summary>
    Public Overridable Property s_ValAcrescimo_itsi() As String
        Get
            If Me.IsColumnNull("ValAcrescimo_itsi") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValAcrescimo_itsi, "ValAcrescimo_itsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If CStr(String.Empty) = Value Then
                Me.SetColumnNull("ValAcrescimo_itsi")
            Else
                Me.ValAcrescimo_itsi = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same Double conversion as the other non-key columns. "" clears the column to NULL.
    ''' </summary>
    Public Overridable Property s_ValParcelaExcluida_itsi() As String
        Get
            If Me.IsColumnNull("ValParcelaExcluida_itsi") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValParcelaExcluida_itsi, "ValParcelaExcluida_itsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If CStr(String.Empty) = Value Then
                Me.SetColumnNull("ValParcelaExcluida_itsi")
            Else
                Me.ValParcelaExcluida_itsi = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the last s_ accessor. PorcItem_itsi has no special NULL handling in AddNew or
    ''' GetInfoData, unlike Porc_itsi.
    ''' </summary>
    Public Overridable Property s_PorcItem_itsi() As String
        Get
            If Me.IsColumnNull("PorcItem_itsi") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcItem_itsi, "PorcItem_itsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If CStr(String.Empty) = Value Then
                Me.SetColumnNull("PorcItem_itsi")
            Else
                Me.PorcItem_itsi = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE conditions on this entity's Query. Each column property is created once per
    ''' clause and then cached. Reading Where.Qtde_itsi twice returns the same parameter and adds
    ''' only one condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Keeps a reference to the owning entity. Query and QuerySource are read from it at each
        ''' registration, so a QuerySource change is seen by conditions added afterwards.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off per clause. It holds no cache of its own, so sharing it between the 17
        ''' cached properties changes nothing.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffWhereParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Every read of a property here creates a new WhereParameter and registers it on the
        ''' query. Use it to put more than one condition on the same column, such as two conditions
        ''' on Qtde_itsi.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off reaches the entity through the clause's private _entity field, which a
            ''' nested class is allowed to read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each read builds a WhereParameter from the ColumnNames constant and a parameter from
            ''' its own call to Parameters.Empresa_itsi, here the SmallInt one. Two reads register
            ''' two Empresa_itsi conditions.
            ''' </summary>
            Public ReadOnly Property Empresa_itsi() As WhereParameter
                Get
                    ' New conditions start with Operand.Equal.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_itsi, Parameters.Empresa_itsi, WhereParameter.Operand.Equal)
                    ' The condition is registered under QuerySource, which is the table name set
                    ' in the constructor.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    ' The caller works on the same object that was just passed to
                    ' AddWhereParemeter, because WhereParameter is a reference type.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Two bounds on Obra_itsi need two reads from here. The cached Where.Obra_itsi would
            ''' hand back the first condition again.
            ''' </summary>
            Public ReadOnly Property Obra_itsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_itsi, Parameters.Obra_itsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading Where.NumProc_itsi and then this property gives two NumProc_itsi conditions:
            ''' the cached one and this extra one.
            ''' </summary>
            Public ReadOnly Property NumProc_itsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_itsi, Parameters.NumProc_itsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' These conditions carry the VarChar 10 parameter, the same size used for Comp_itsi
            ''' and InsumoPL_itsi.
            ''' </summary>
            Public ReadOnly Property InsumoProc_itsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.InsumoProc_itsi, Parameters.InsumoProc_itsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' These conditions carry the VarChar 50 parameter, the widest of the string columns.
            ''' </summary>
            Public ReadOnly Property Item_itsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_itsi, Parameters.Item_itsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' These conditions carry the Int parameter. Each read adds one more Prod_itsi
            ''' condition.
            ''' </summary>
            Public ReadOnly Property Prod_itsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_itsi, Parameters.Prod_itsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' These conditions carry the Int parameter. Each read adds one more Contrato_itsi
            ''' condition.
            ''' </summary>
            Public ReadOnly Property Contrato_itsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_itsi, Parameters.Contrato_itsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Comp_itsi comes first in key order, but the where list does not follow that order;
            ''' conditions appear in the order they are read.
            ''' </summary>
            Public ReadOnly Property Comp_itsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Comp_itsi, Parameters.Comp_itsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' These conditions carry the VarChar 10 parameter. Each read adds one more condition
            ''' on InsumoPL_itsi.
            ''' </summary>
            Public ReadOnly Property InsumoPL_itsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.InsumoPL_itsi, Parameters.InsumoPL_itsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the only date-typed condition. It carries the DateTime parameter from
            ''' Parameters.PLMes_itsi.
            ''' </summary>
            Public ReadOnly Property PLMes_itsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PLMes_itsi, Parameters.PLMes_itsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' First non-key column. Its condition carries the adDouble parameter with 30 and 18S.
            ''' </summary>
            Public ReadOnly Property Qtde_itsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_itsi, Parameters.Qtde_itsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading TearOff.Preco_itsi twice and the cached Where.Preco_itsi once registers
            ''' three Preco_itsi conditions, because the cached property's first read also comes
            ''' through here.
            ''' </summary>
            Public ReadOnly Property Preco_itsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_itsi, Parameters.Preco_itsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' These conditions carry the adDouble parameter with 18 and 17S, the same as
            ''' PorcItem_itsi.
            ''' </summary>
            Public ReadOnly Property Porc_itsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Porc_itsi, Parameters.Porc_itsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' These conditions carry the adDouble parameter with 18 and 6S, shared by the three
            ''' Val columns.
            ''' </summary>
            Public ReadOnly Property ValDesconto_itsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValDesconto_itsi, Parameters.ValDesconto_itsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read adds a ValAcrescimo_itsi condition that starts with the Equal operand.
            ''' </summary>
            Public ReadOnly Property ValAcrescimo_itsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValAcrescimo_itsi, Parameters.ValAcrescimo_itsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read adds a ValParcelaExcluida_itsi condition that starts with the Equal
            ''' operand.
            ''' </summary>
            Public ReadOnly Property ValParcelaExcluida_itsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValParcelaExcluida_itsi, Parameters.ValParcelaExcluida_itsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the last column. Each read registers one more PorcItem_itsi condition on the
            ''' query.
            ''' </summary>
            Public ReadOnly Property PorcItem_itsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcItem_itsi, Parameters.PorcItem_itsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference to the owning clause. Every property reaches the entity's Query
            ''' through it.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Cached after the first read, so later reads return the same parameter without
        ''' registering another one on the query.
        ''' </summary>
        Public ReadOnly Property Empresa_itsi() As WhereParameter
            Get
                ' The tear-off is reached only while the slot is Nothing, so the first read
                ' registers the condition and every later read returns it without touching the
                ' query.
                If Me._Empresa_itsi_W Is Nothing Then
                    Me._Empresa_itsi_W = TearOff.Empresa_itsi
                End If
                Return Me._Empresa_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' After WhereClauseReset the slot is Nothing again, so the next read registers a new
        ''' Obra_itsi condition.
        ''' </summary>
        Public ReadOnly Property Obra_itsi() As WhereParameter
            Get
                If Me._Obra_itsi_W Is Nothing Then
                    Me._Obra_itsi_W = TearOff.Obra_itsi
                End If
                Return Me._Obra_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Returns the single cached NumProc_itsi condition. Use TearOff.NumProc_itsi for a second
        ''' one.
        ''' </summary>
        Public ReadOnly Property NumProc_itsi() As WhereParameter
            Get
                If Me._NumProc_itsi_W Is Nothing Then
                    Me._NumProc_itsi_W = TearOff.NumProc_itsi
                End If
                Return Me._NumProc_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached InsumoProc_itsi condition, filled on first read through the tear-off.
        ''' </summary>
        Public ReadOnly Property InsumoProc_itsi() As WhereParameter
            Get
                If Me._InsumoProc_itsi_W Is Nothing Then
                    Me._InsumoProc_itsi_W = TearOff.InsumoProc_itsi
                End If
                Return Me._InsumoProc_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Item_itsi condition, filled on first read through the tear-off.
        ''' </summary>
        Public ReadOnly Property Item_itsi() As WhereParameter
            Get
                If Me._Item_itsi_W Is Nothing Then
                    Me._Item_itsi_W = TearOff.Item_itsi
                End If
                Return Me._Item_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Prod_itsi condition. A second read returns the same object, so setting its value
        ''' twice overwrites it rather than adding a condition.
        ''' </summary>
        Public ReadOnly Property Prod_itsi() As WhereParameter
            Get
                If Me._Prod_itsi_W Is Nothing Then
                    Me._Prod_itsi_W = TearOff.Prod_itsi
                End If
                Return Me._Prod_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Contrato_itsi condition, filled on first read through the tear-off.
        ''' </summary>
        Public ReadOnly Property Contrato_itsi() As WhereParameter
            Get
                If Me._Contrato_itsi_W Is Nothing Then
                    Me._Contrato_itsi_W = TearOff.Contrato_itsi
                End If
                Return Me._Contrato_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Comp_itsi condition, filled on first read through the tear-off.
        ''' </summary>
        Public ReadOnly Property Comp_itsi() As WhereParameter
            Get
                If Me._Comp_itsi_W Is Nothing Then
                    Me._Comp_itsi_W = TearOff.Comp_itsi
                End If
                Return Me._Comp_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached InsumoPL_itsi condition, filled on first read through the tear-off.
        ''' </summary>
        Public ReadOnly Property InsumoPL_itsi() As WhereParameter
            Get
                If Me._InsumoPL_itsi_W Is Nothing Then
                    Me._InsumoPL_itsi_W = TearOff.InsumoPL_itsi
                End If
                Return Me._InsumoPL_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached PLMes_itsi condition, the only date-typed slot in this clause.
        ''' </summary>
        Public ReadOnly Property PLMes_itsi() As WhereParameter
            Get
                If Me._PLMes_itsi_W Is Nothing Then
                    Me._PLMes_itsi_W = TearOff.PLMes_itsi
                End If
                Return Me._PLMes_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Qtde_itsi condition. Conditions added through TearOff.Qtde_itsi are not stored in
        ''' this slot.
        ''' </summary>
        Public ReadOnly Property Qtde_itsi() As WhereParameter
            Get
                If Me._Qtde_itsi_W Is Nothing Then
                    Me._Qtde_itsi_W = TearOff.Qtde_itsi
                End If
                Return Me._Qtde_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Preco_itsi condition, filled on first read through the tear-off.
        ''' </summary>
        Public ReadOnly Property Preco_itsi() As WhereParameter
            Get
                If Me._Preco_itsi_W Is Nothing Then
                    Me._Preco_itsi_W = TearOff.Preco_itsi
                End If
                Return Me._Preco_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Porc_itsi condition, filled on first read through the tear-off.
        ''' </summary>
        Public ReadOnly Property Porc_itsi() As WhereParameter
            Get
                If Me._Porc_itsi_W Is Nothing Then
                    Me._Porc_itsi_W = TearOff.Porc_itsi
                End If
                Return Me._Porc_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValDesconto_itsi condition, filled on first read through the tear-off.
        ''' </summary>
        Public ReadOnly Property ValDesconto_itsi() As WhereParameter
            Get
                If Me._ValDesconto_itsi_W Is Nothing Then
                    Me._ValDesconto_itsi_W = TearOff.ValDesconto_itsi
                End If
                Return Me._ValDesconto_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValAcrescimo_itsi condition, filled on first read through the tear-off.
        ''' </summary>
        Public ReadOnly Property ValAcrescimo_itsi() As WhereParameter
            Get
                If Me._ValAcrescimo_itsi_W Is Nothing Then
                    Me._ValAcrescimo_itsi_W = TearOff.ValAcrescimo_itsi
                End If
                Return Me._ValAcrescimo_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValParcelaExcluida_itsi condition, filled on first read through the tear-off.
        ''' </summary>
        Public ReadOnly Property ValParcelaExcluida_itsi() As WhereParameter
            Get
                If Me._ValParcelaExcluida_itsi_W Is Nothing Then
                    Me._ValParcelaExcluida_itsi_W = TearOff.ValParcelaExcluida_itsi
                End If
                Return Me._ValParcelaExcluida_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached PorcItem_itsi condition, filled on first read through the tear-off.
        ''' </summary>
        Public ReadOnly Property PorcItem_itsi() As WhereParameter
            Get
                If Me._PorcItem_itsi_W Is Nothing Then
                    Me._PorcItem_itsi_W = TearOff.PorcItem_itsi
                End If
                Return Me._PorcItem_itsi_W
            End Get
        End Property


        ''' <summary>
        ''' One slot per column, all starting as Nothing. Nothing in this class clears them except
        ''' WhereClauseReset.
        ''' </summary>
        Private _Empresa_itsi_W As WhereParameter = Nothing
        Private _Obra_itsi_W As WhereParameter = Nothing
        Private _NumProc_itsi_W As WhereParameter = Nothing
        Private _InsumoProc_itsi_W As WhereParameter = Nothing
        Private _Item_itsi_W As WhereParameter = Nothing
        Private _Prod_itsi_W As WhereParameter = Nothing
        Private _Contrato_itsi_W As WhereParameter = Nothing
        Private _Comp_itsi_W As WhereParameter = Nothing
        Private _InsumoPL_itsi_W As WhereParameter = Nothing
        Private _PLMes_itsi_W As WhereParameter = Nothing
        Private _Qtde_itsi_W As WhereParameter = Nothing
        Private _Preco_itsi_W As WhereParameter = Nothing
        Private _Porc_itsi_W As WhereParameter = Nothing
        Private _ValDesconto_itsi_W As WhereParameter = Nothing
        Private _ValAcrescimo_itsi_W As WhereParameter = Nothing
        Private _ValParcelaExcluida_itsi_W As WhereParameter = Nothing
        Private _PorcItem_itsi_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both the cached parameters and the query's where list, and both steps are needed.
        ''' Clearing only the cache would leave the old conditions in the query. Flushing only the
        ''' query would leave cached parameters that later reads return without registering them
        ''' again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_itsi_W = Nothing
            _Obra_itsi_W = Nothing
            _NumProc_itsi_W = Nothing
            _InsumoProc_itsi_W = Nothing
            _Item_itsi_W = Nothing
            _Prod_itsi_W = Nothing
            _Contrato_itsi_W = Nothing
            _Comp_itsi_W = Nothing
            _InsumoPL_itsi_W = Nothing
            _PLMes_itsi_W = Nothing
            _Qtde_itsi_W = Nothing
            _Preco_itsi_W = Nothing
            _Porc_itsi_W = Nothing
            _ValDesconto_itsi_W = Nothing
            _ValAcrescimo_itsi_W = Nothing
            _ValParcelaExcluida_itsi_W = Nothing
            _PorcItem_itsi_W = Nothing
            ' FlushWhereParameters empties the query's whole where list. That includes tear-off
            ' conditions that were never cached in these slots.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives the conditions, given once in the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created on the first TearOff read and kept for the life of the clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Each entity has one WhereClause, created on first use, so the cache inside it lasts as long
    ''' as the entity.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The clause holds the cache, so keeping a single instance is what makes repeated
            ' reads of Where.X return the same condition.
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Where is first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Follows the same pattern as WhereClause, but for aggregates registered through
    ''' AddAggregateParameter. Unlike where conditions, no table name is passed when registering.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Keeps the owning entity so that each registration reaches its Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built on first read and shared by the 17 cached aggregate properties.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffAggregateParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Every read adds a new aggregate parameter, so one column can be aggregated more than
        ''' once.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Reaches the entity's Query through the clause's private _entity field, which the
            ''' nested class may read.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each read builds an AggregateParameter from the constant and a fresh call to
            ''' Parameters.Empresa_itsi, and adds it to the query. Two reads give two entries.
            ''' </summary>
            Public ReadOnly Property Empresa_itsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_itsi, Parameters.Empresa_itsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every read adds another Obra_itsi aggregate entry. The cached Aggregate.Obra_itsi
            ''' comes here only on its first read.
            ''' </summary>
            Public ReadOnly Property Obra_itsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_itsi, Parameters.Obra_itsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every read adds another NumProc_itsi aggregate entry built on the Int parameter.
            ''' </summary>
            Public ReadOnly Property NumProc_itsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_itsi, Parameters.NumProc_itsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every read adds another InsumoProc_itsi aggregate entry built on the VarChar 10
            ''' parameter.
            ''' </summary>
            Public ReadOnly Property InsumoProc_itsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsumoProc_itsi, Parameters.InsumoProc_itsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every read adds another Item_itsi aggregate entry built on the VarChar 50 parameter.
            ''' </summary>
            Public ReadOnly Property Item_itsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_itsi, Parameters.Item_itsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every read adds another Prod_itsi aggregate entry built on the Int parameter.
            ''' </summary>
            Public ReadOnly Property Prod_itsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_itsi, Parameters.Prod_itsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every read adds another Contrato_itsi aggregate entry built on the Int parameter.
            ''' </summary>
            Public ReadOnly Property Contrato_itsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_itsi, Parameters.Contrato_itsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every read adds another Comp_itsi aggregate entry built on the VarChar 10 parameter.
            ''' </summary>
            Public ReadOnly Property Comp_itsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Comp_itsi, Parameters.Comp_itsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every read adds another InsumoPL_itsi aggregate entry built on the VarChar 10
            ''' parameter.
            ''' </summary>
            Public ReadOnly Property InsumoPL_itsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsumoPL_itsi, Parameters.InsumoPL_itsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every read adds another PLMes_itsi aggregate entry built on the DateTime parameter.
            ''' </summary>
            Public ReadOnly Property PLMes_itsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PLMes_itsi, Parameters.PLMes_itsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading this twice gives two Qtde_itsi aggregate entries, while Aggregate.Qtde_itsi
            ''' read twice gives only one.
            ''' </summary>
            Public ReadOnly Property Qtde_itsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_itsi, Parameters.Qtde_itsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every read adds another Preco_itsi aggregate entry built on the adDouble parameter
            ''' with 30 and 18S.
            ''' </summary>
            Public ReadOnly Property Preco_itsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_itsi, Parameters.Preco_itsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every read adds another Porc_itsi aggregate entry built on the adDouble parameter
            ''' with 18 and 17S.
            ''' </summary>
            Public ReadOnly Property Porc_itsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Porc_itsi, Parameters.Porc_itsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every read adds another ValDesconto_itsi aggregate entry built on the adDouble
            ''' parameter with 18 and 6S.
            ''' </summary>
            Public ReadOnly Property ValDesconto_itsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValDesconto_itsi, Parameters.ValDesconto_itsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every read adds another ValAcrescimo_itsi aggregate entry built on the adDouble
            ''' parameter with 18 and 6S.
            ''' </summary>
            Public ReadOnly Property ValAcrescimo_itsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValAcrescimo_itsi, Parameters.ValAcrescimo_itsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every read adds another ValParcelaExcluida_itsi aggregate entry built on the
            ''' adDouble parameter with 18 and 6S.
            ''' </summary>
            Public ReadOnly Property ValParcelaExcluida_itsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValParcelaExcluida_itsi, Parameters.ValParcelaExcluida_itsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every read adds another PorcItem_itsi aggregate entry, the last of the 17 columns.
            ''' </summary>
            Public ReadOnly Property PorcItem_itsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcItem_itsi, Parameters.PorcItem_itsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference to the owning aggregate clause.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached after the first read, so later reads add nothing further to the query.
        ''' </summary>
        Public ReadOnly Property Empresa_itsi() As AggregateParameter
            Get
                ' The first read adds the entry through the tear-off and stores it. Later reads
                ' return the stored object.
                If Me._Empresa_itsi_W Is Nothing Then
                    Me._Empresa_itsi_W = TearOff.Empresa_itsi
                End If
                Return Me._Empresa_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Obra_itsi aggregate, cleared only by AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Obra_itsi() As AggregateParameter
            Get
                If Me._Obra_itsi_W Is Nothing Then
                    Me._Obra_itsi_W = TearOff.Obra_itsi
                End If
                Return Me._Obra_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached NumProc_itsi aggregate, cleared only by AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property NumProc_itsi() As AggregateParameter
            Get
                If Me._NumProc_itsi_W Is Nothing Then
                    Me._NumProc_itsi_W = TearOff.NumProc_itsi
                End If
                Return Me._NumProc_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached InsumoProc_itsi aggregate, cleared only by AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property InsumoProc_itsi() As AggregateParameter
            Get
                If Me._InsumoProc_itsi_W Is Nothing Then
                    Me._InsumoProc_itsi_W = TearOff.InsumoProc_itsi
                End If
                Return Me._InsumoProc_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Item_itsi aggregate, cleared only by AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Item_itsi() As AggregateParameter
            Get
                If Me._Item_itsi_W Is Nothing Then
                    Me._Item_itsi_W = TearOff.Item_itsi
                End If
                Return Me._Item_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Prod_itsi aggregate, cleared only by AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Prod_itsi() As AggregateParameter
            Get
                If Me._Prod_itsi_W Is Nothing Then
                    Me._Prod_itsi_W = TearOff.Prod_itsi
                End If
                Return Me._Prod_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Contrato_itsi aggregate, cleared only by AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Contrato_itsi() As AggregateParameter
            Get
                If Me._Contrato_itsi_W Is Nothing Then
                    Me._Contrato_itsi_W = TearOff.Contrato_itsi
                End If
                Return Me._Contrato_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Comp_itsi aggregate, cleared only by AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Comp_itsi() As AggregateParameter
            Get
                If Me._Comp_itsi_W Is Nothing Then
                    Me._Comp_itsi_W = TearOff.Comp_itsi
                End If
                Return Me._Comp_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached InsumoPL_itsi aggregate, cleared only by AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property InsumoPL_itsi() As AggregateParameter
            Get
                If Me._InsumoPL_itsi_W Is Nothing Then
                    Me._InsumoPL_itsi_W = TearOff.InsumoPL_itsi
                End If
                Return Me._InsumoPL_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached PLMes_itsi aggregate, cleared only by AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property PLMes_itsi() As AggregateParameter
            Get
                If Me._PLMes_itsi_W Is Nothing Then
                    Me._PLMes_itsi_W = TearOff.PLMes_itsi
                End If
                Return Me._PLMes_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Qtde_itsi aggregate. Entries added through TearOff.Qtde_itsi are not stored in
        ''' this slot.
        ''' </summary>
        Public ReadOnly Property Qtde_itsi() As AggregateParameter
            Get
                If Me._Qtde_itsi_W Is Nothing Then
                    Me._Qtde_itsi_W = TearOff.Qtde_itsi
                End If
                Return Me._Qtde_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Preco_itsi aggregate, cleared only by AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Preco_itsi() As AggregateParameter
            Get
                If Me._Preco_itsi_W Is Nothing Then
                    Me._Preco_itsi_W = TearOff.Preco_itsi
                End If
                Return Me._Preco_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Porc_itsi aggregate, cleared only by AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Porc_itsi() As AggregateParameter
            Get
                If Me._Porc_itsi_W Is Nothing Then
                    Me._Porc_itsi_W = TearOff.Porc_itsi
                End If
                Return Me._Porc_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValDesconto_itsi aggregate, cleared only by AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property ValDesconto_itsi() As AggregateParameter
            Get
                If Me._ValDesconto_itsi_W Is Nothing Then
                    Me._ValDesconto_itsi_W = TearOff.ValDesconto_itsi
                End If
                Return Me._ValDesconto_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValAcrescimo_itsi aggregate, cleared only by AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property ValAcrescimo_itsi() As AggregateParameter
            Get
                If Me._ValAcrescimo_itsi_W Is Nothing Then
                    Me._ValAcrescimo_itsi_W = TearOff.ValAcrescimo_itsi
                End If
                Return Me._ValAcrescimo_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValParcelaExcluida_itsi aggregate, cleared only by AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property ValParcelaExcluida_itsi() As AggregateParameter
            Get
                If Me._ValParcelaExcluida_itsi_W Is Nothing Then
                    Me._ValParcelaExcluida_itsi_W = TearOff.ValParcelaExcluida_itsi
                End If
                Return Me._ValParcelaExcluida_itsi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached PorcItem_itsi aggregate, cleared only by AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property PorcItem_itsi() As AggregateParameter
            Get
                If Me._PorcItem_itsi_W Is Nothing Then
                    Me._PorcItem_itsi_W = TearOff.PorcItem_itsi
                End If
                Return Me._PorcItem_itsi_W
            End Get
        End Property


        ''' <summary>
        ''' These slots share their names with the where clause's slots but belong to a different
        ''' class, so resetting one clause leaves the other untouched.
        ''' </summary>
        Private _Empresa_itsi_W As AggregateParameter = Nothing
        Private _Obra_itsi_W As AggregateParameter = Nothing
        Private _NumProc_itsi_W As AggregateParameter = Nothing
        Private _InsumoProc_itsi_W As AggregateParameter = Nothing
        Private _Item_itsi_W As AggregateParameter = Nothing
        Private _Prod_itsi_W As AggregateParameter = Nothing
        Private _Contrato_itsi_W As AggregateParameter = Nothing
        Private _Comp_itsi_W As AggregateParameter = Nothing
        Private _InsumoPL_itsi_W As AggregateParameter = Nothing
        Private _PLMes_itsi_W As AggregateParameter = Nothing
        Private _Qtde_itsi_W As AggregateParameter = Nothing
        Private _Preco_itsi_W As AggregateParameter = Nothing
        Private _Porc_itsi_W As AggregateParameter = Nothing
        Private _ValDesconto_itsi_W As AggregateParameter = Nothing
        Private _ValAcrescimo_itsi_W As AggregateParameter = Nothing
        Private _ValParcelaExcluida_itsi_W As AggregateParameter = Nothing
        Private _PorcItem_itsi_W As AggregateParameter = Nothing


        ''' <summary>
        ''' For the same reason as WhereClauseReset, this clears both the cached parameters and the
        ''' query's aggregate list.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_itsi_W = Nothing
            _Obra_itsi_W = Nothing
            _NumProc_itsi_W = Nothing
            _InsumoProc_itsi_W = Nothing
            _Item_itsi_W = Nothing
            _Prod_itsi_W = Nothing
            _Contrato_itsi_W = Nothing
            _Comp_itsi_W = Nothing
            _InsumoPL_itsi_W = Nothing
            _PLMes_itsi_W = Nothing
            _Qtde_itsi_W = Nothing
            _Preco_itsi_W = Nothing
            _Porc_itsi_W = Nothing
            _ValDesconto_itsi_W = Nothing
            _ValAcrescimo_itsi_W = Nothing
            _ValParcelaExcluida_itsi_W = Nothing
            _PorcItem_itsi_W = Nothing
            ' FlushAggregateParameters empties the query's whole aggregate list, including
            ' tear-off entries that were never cached here.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives the aggregates.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created on the first TearOff read and kept for the life of the clause.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Each entity has one AggregateClause, created on first use.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' A single clause per entity keeps the cached aggregates stable across reads of
            ' Aggregate.X.
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Aggregate is first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' The insert names its columns explicitly, with one ? per column, so the values bind by
    ''' position to the parameters in the order CreateParameters appends them.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As New UAUADODB.Command
        Dim values As New System.Text.StringBuilder
        Dim columns As New System.Text.StringBuilder

        ' The statement is plain text with ? placeholders rather than a stored procedure.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The loop below reads back exactly what is appended here, so the column list always
        ' follows CreateParameters.
        Me.CreateParameters(cmd)

        For Each param As UAUADODB.Parameter In cmd.Parameters
            ' For @Empresa_itsi the three appends give "[Empresa_itsi],". After all 17 parameters
            ' the builder ends with "[PorcItem_itsi],".
            columns.Append("[")
            ' The column name is the parameter name without "@", so "@Qtde_itsi" becomes
            ' [Qtde_itsi]. Each parameter name in Parameters must therefore match its table column
            ' exactly.
            columns.Append(param.Name.Replace("@", ""))
            columns.Append("],")
            ' One "?," per parameter: 17 parameters give 34 characters before the trim and 33
            ' after it.
            values.Append("?,")
        Next

        ' The column list and the ? list are built in the same loop over cmd.Parameters, so column
        ' i always pairs with placeholder i. ToString(0, Length - 1) drops the trailing comma.
        ' That needs at least one parameter, and CreateParameters always supplies 17.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))

        ' No connection or execution happens here. The command is only built and returned.
        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same 17 parameters as the insert. The statement text comes from GetSQLUpdate in the
    ''' base class and is built from this parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' CreateParameters has to run first, because GetSQLUpdate is handed cmd.Parameters as it
        ' stands at that moment.
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Deletes by key only. The ten key parameters are declared through CriaDeclaracaoParametros
    ''' ahead of the DELETE, and the predicate comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim deleteSql As New System.Text.StringBuilder
        Dim cmd As New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the ten key parameters are appended, in CreateParameters order. The seven Double
        ' columns play no part in a delete.
        cmd.Parameters.Append(Parameters.Empresa_itsi)
        cmd.Parameters.Append(Parameters.Obra_itsi)
        cmd.Parameters.Append(Parameters.NumProc_itsi)
        cmd.Parameters.Append(Parameters.InsumoProc_itsi)
        cmd.Parameters.Append(Parameters.Item_itsi)
        cmd.Parameters.Append(Parameters.Prod_itsi)
        cmd.Parameters.Append(Parameters.Contrato_itsi)
        cmd.Parameters.Append(Parameters.Comp_itsi)
        cmd.Parameters.Append(Parameters.InsumoPL_itsi)
        cmd.Parameters.Append(Parameters.PLMes_itsi)

        ' This is the Command overload of CriaDeclaracaoParametros, where LoadByPrimaryKey uses
        ' the ListDictionary one. The declarations are built from the ten parameters just
        ' appended.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' &= keeps the declaration text in front, so the command reads as the declarations, then
        ' "DELETE FROM [ItemProcSI] WHERE " and the key predicate.
        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

        Return cmd
    End Function

    ''' <summary>
    ''' Appends all 17 columns in one fixed order, with the ten key columns first. The insert pairs
    ''' columns with positional ? placeholders in this order, and the update builds its text from
    ''' the same collection. A new column has to be added here and also in Parameters, ColumnNames,
    ''' ItemProcSIColumnNames, MyFields, the typed and s_ properties, and the where, aggregate and
    ''' join builders.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Empresa_itsi)
        cmd.Parameters.Append(Parameters.Obra_itsi)
        cmd.Parameters.Append(Parameters.NumProc_itsi)
        cmd.Parameters.Append(Parameters.InsumoProc_itsi)
        cmd.Parameters.Append(Parameters.Item_itsi)
        cmd.Parameters.Append(Parameters.Prod_itsi)
        cmd.Parameters.Append(Parameters.Contrato_itsi)
        cmd.Parameters.Append(Parameters.Comp_itsi)
        cmd.Parameters.Append(Parameters.InsumoPL_itsi)
        cmd.Parameters.Append(Parameters.PLMes_itsi)
        ' The seven non-key Double parameters start here, so the insert lists Qtde_itsi as its
        ' eleventh column and binds it to the eleventh ?.
        cmd.Parameters.Append(Parameters.Qtde_itsi)
        cmd.Parameters.Append(Parameters.Preco_itsi)
        cmd.Parameters.Append(Parameters.Porc_itsi)
        cmd.Parameters.Append(Parameters.ValDesconto_itsi)
        cmd.Parameters.Append(Parameters.ValAcrescimo_itsi)
        cmd.Parameters.Append(Parameters.ValParcelaExcluida_itsi)
        cmd.Parameters.Append(Parameters.PorcItem_itsi)
    End Sub

    ''' <summary>
    ''' Returns the ten key columns in alphabetical order, the same order as the arguments of
    ''' LoadByPrimaryKey and Delete. This differs from the append order in CreateParameters, so
    ''' match key values between the two lists by column name, not by position.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' A new array is built on each call, so a caller that changes its elements does not affect
        ' later calls.
        Return New String() {ColumnNames.Comp_itsi, ColumnNames.Contrato_itsi, ColumnNames.Empresa_itsi, ColumnNames.InsumoPL_itsi, _
            ColumnNames.InsumoProc_itsi, ColumnNames.Item_itsi, ColumnNames.NumProc_itsi, ColumnNames.Obra_itsi, _
            ColumnNames.PLMes_itsi, ColumnNames.Prod_itsi}
    End Function


#Region "Collection Methods"
    ''' <summary>
    ''' Moves the cursor to row Index, counting from 0, by rewinding and stepping forward. An Index
    ''' of 0 or below stays on the first row. With RowCount 3 and Index 2, two MoveNext calls reach
    ''' the third row. An Index at or past RowCount steps RowCount - 1 times, which leaves the
    ''' cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' With no rows, RowCount 0 and Index 0 land here: Rewind runs and the loop from 0 to -2
        ' makes no steps.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' An upper bound of RowCount - 2 means RowCount - 1 steps. With RowCount 5 and Index
            ' 9, four MoveNext calls take the cursor from the first row to the fifth.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Index 0 and negative values both end here. With RowCount 5 and Index -3 the cursor
            ' rests on the first row.
            Me.Rewind()
            Return
        Else
            Me.Rewind()
            ' Index 1 runs the loop once, from 0 to 0, which reaches the second row.
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub
#End Region
#Region "ComVisible(False) Methods"
    ''' <summary>
    ''' A parameter factory for each column. Every read calls CriaADODBAParameter again, and nothing
    ''' is cached here. For VarChar columns the size argument is the length, such as 5 for Obra_itsi
    ''' and 50 for Item_itsi. Fixed-size types pass 0.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Read by CreateParameters, GetDeleteCommand, LoadByPrimaryKey and the Empresa_itsi where,
        ''' aggregate and join builders, each read making its own call to CriaADODBAParameter.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_itsi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_itsi", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Obra_itsi has the shortest length, 5, of the string columns. It is the second key column
        ''' in insert order.
        ''' </summary>
        Public Shared ReadOnly Property Obra_itsi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_itsi", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' Int has a fixed size, so the size argument is 0.
        ''' </summary>
        Public Shared ReadOnly Property NumProc_itsi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_itsi", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' VarChar 10 is also used for Comp_itsi and InsumoPL_itsi.
        ''' </summary>
        Public Shared ReadOnly Property InsumoProc_itsi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InsumoProc_itsi", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property

        ''' <summary>
        ''' Length 50 makes this the widest VarChar parameter in the table.
        ''' </summary>
        Public Shared ReadOnly Property Item_itsi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Item_itsi", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

        ''' <summary>
        ''' Int has a fixed size, so the size argument is 0.
        ''' </summary>
        Public Shared ReadOnly Property Prod_itsi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Prod_itsi", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int has a fixed size, so the size argument is 0.
        ''' </summary>
        Public Shared ReadOnly Property Contrato_itsi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_itsi", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' VarChar 10. Comp_itsi is first in key order but eighth among these parameters.
        ''' </summary>
        Public Shared ReadOnly Property Comp_itsi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Comp_itsi", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property

        ''' <summary>
        ''' VarChar 10, the last string key column.
        ''' </summary>
        Public Shared ReadOnly Property InsumoPL_itsi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InsumoPL_itsi", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property

        ''' <summary>
        ''' The only DateTime parameter. It is the last of the ten that GetDeleteCommand appends.
        ''' </summary>
        Public Shared ReadOnly Property PLMes_itsi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PLMes_itsi", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Qtde_itsi As UAUADODB.Parameter
            Get
                ' The trailing numbers differ by column: 30, 18S for Qtde and Preco; 18, 17S for
                ' Porc and PorcItem; 18, 6S for the three Val columns. The where, aggregate, join
                ' and command code all take parameters from here, so a change here reaches all of
                ' them.
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_itsi", UAUADODB.DataTypeEnum.adDouble, 30, 18S)
            End Get
        End Property

        ''' <summary>
        ''' Same type and trailing numbers as Qtde_itsi.
        ''' </summary>
        Public Shared ReadOnly Property Preco_itsi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Preco_itsi", UAUADODB.DataTypeEnum.adDouble, 30, 18S)
            End Get
        End Property

        ''' <summary>
        ''' 18 and 17S, shared only with PorcItem_itsi.
        ''' </summary>
        Public Shared ReadOnly Property Porc_itsi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Porc_itsi", UAUADODB.DataTypeEnum.adDouble, 18, 17S)
            End Get
        End Property

        ''' <summary>
        ''' 18 and 6S, shared with ValAcrescimo_itsi and ValParcelaExcluida_itsi.
        ''' </summary>
        Public Shared ReadOnly Property ValDesconto_itsi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDesconto_itsi", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        ''' <summary>
        ''' 18 and 6S, the same as the other Val columns.
        ''' </summary>
        Public Shared ReadOnly Property ValAcrescimo_itsi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValAcrescimo_itsi", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        ''' <summary>
        ''' 18 and 6S, the last of the three Val columns.
        ''' </summary>
        Public Shared ReadOnly Property ValParcelaExcluida_itsi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValParcelaExcluida_itsi", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        ''' <summary>
        ''' The last parameter CreateParameters appends, bound with 18 and 17S like Porc_itsi.
        ''' </summary>
        Public Shared ReadOnly Property PorcItem_itsi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcItem_itsi", UAUADODB.DataTypeEnum.adDouble, 18, 17S)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Instance properties carrying the same names as ColumnNames, for COM callers. The strings
    ''' must stay equal to the constants.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class ItemProcSIColumnNames

        ''' <summary>
        ''' Each getter returns its own literal rather than the ColumnNames constant, so the two
        ''' lists are kept equal by hand.
        ''' </summary>
        Public ReadOnly Property Empresa_itsi() As String
            Get
                Return "Empresa_itsi"
            End Get
        End Property

        Public ReadOnly Property Obra_itsi() As String
            Get
                Return "Obra_itsi"
            End Get
        End Property

        Public ReadOnly Property NumProc_itsi() As String
            Get
                Return "NumProc_itsi"
            End Get
        End Property

        Public ReadOnly Property InsumoProc_itsi() As String
            Get
                Return "InsumoProc_itsi"
            End Get
        End Property

        Public ReadOnly Property Item_itsi() As String
            Get
                Return "Item_itsi"
            End Get
        End Property

        Public ReadOnly Property Prod_itsi() As String
            Get
                Return "Prod_itsi"
            End Get
        End Property

        Public ReadOnly Property Contrato_itsi() As String
            Get
                Return "Contrato_itsi"
            End Get
        End Property

        Public ReadOnly Property Comp_itsi() As String
            Get
                Return "Comp_itsi"
            End Get
        End Property

        Public ReadOnly Property InsumoPL_itsi() As String
            Get
                Return "InsumoPL_itsi"
            End Get
        End Property

        Public ReadOnly Property PLMes_itsi() As String
            Get
                Return "PLMes_itsi"
            End Get
        End Property

        ''' <summary>
        ''' The non-key names start here, in the same order as CreateParameters.
        ''' </summary>
        Public ReadOnly Property Qtde_itsi() As String
            Get
                Return "Qtde_itsi"
            End Get
        End Property

        Public ReadOnly Property Preco_itsi() As String
            Get
                Return "Preco_itsi"
            End Get
        End Property

        Public ReadOnly Property Porc_itsi() As String
            Get
                Return "Porc_itsi"
            End Get
        End Property

        Public ReadOnly Property ValDesconto_itsi() As String
            Get
                Return "ValDesconto_itsi"
            End Get
        End Property

        Public ReadOnly Property ValAcrescimo_itsi() As String
            Get
                Return "ValAcrescimo_itsi"
            End Get
        End Property

        Public ReadOnly Property ValParcelaExcluida_itsi() As String
            Get
                Return "ValParcelaExcluida_itsi"
            End Get
        End Property

        Public ReadOnly Property PorcItem_itsi() As String
            Get
                Return "PorcItem_itsi"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Compile-time names used by the where, aggregate and key code, hidden from COM. Each value
    ''' must equal the matching parameter name without "@", because the insert derives its column
    ''' names from the parameter names.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' Const values are copied into callers at compile time, so after a change here every
        ''' assembly that uses them must be recompiled.
        ''' </summary>
        Public Const Empresa_itsi As String = "Empresa_itsi"
        Public Const Obra_itsi As String = "Obra_itsi"
        Public Const NumProc_itsi As String = "NumProc_itsi"
        Public Const InsumoProc_itsi As String = "InsumoProc_itsi"
        Public Const Item_itsi As String = "Item_itsi"
        Public Const Prod_itsi As String = "Prod_itsi"
        Public Const Contrato_itsi As String = "Contrato_itsi"
        Public Const Comp_itsi As String = "Comp_itsi"
        Public Const InsumoPL_itsi As String = "InsumoPL_itsi"
        Public Const PLMes_itsi As String = "PLMes_itsi"
        ''' <summary>
        ''' The non-key names start here. GetPrimaryKeyFields uses only the ten constants above.
        ''' </summary>
        Public Const Qtde_itsi As String = "Qtde_itsi"
        Public Const Preco_itsi As String = "Preco_itsi"
        Public Const Porc_itsi As String = "Porc_itsi"
        Public Const ValDesconto_itsi As String = "ValDesconto_itsi"
        Public Const ValAcrescimo_itsi As String = "ValAcrescimo_itsi"
        Public Const ValParcelaExcluida_itsi As String = "ValParcelaExcluida_itsi"
        Public Const PorcItem_itsi As String = "PorcItem_itsi"

    End Class
#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter. Its conditions are kept in the JoinConditions dictionary, keyed by
    ''' the from-column text.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Creating a wrapper registers nothing. Conditions appear only when a column property, the
        ''' tear-off or AddJoinCondition is used.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Result columns added here are taken from the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The name is taken as given. A ColumnNames constant gives the exact spelling.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Only the result columns are cleared. The join conditions stay in place.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the conditions of the shared JoinParameter, so every wrapper for this alias loses
        ''' them. The _J fields cached in this wrapper are also set back to Nothing by this call.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary is emptied first and then this wrapper's slots, so the next read of a
            ' column here finds nothing and adds a fresh condition.
            _joinparameter.JoinConditions.Clear()
            _Empresa_itsi_J = Nothing
            _Obra_itsi_J = Nothing
            _NumProc_itsi_J = Nothing
            _InsumoProc_itsi_J = Nothing
            _Item_itsi_J = Nothing
            _Prod_itsi_J = Nothing
            _Contrato_itsi_J = Nothing
            _Comp_itsi_J = Nothing
            _InsumoPL_itsi_J = Nothing
            _PLMes_itsi_J = Nothing
            _Qtde_itsi_J = Nothing
            _Preco_itsi_J = Nothing
            _Porc_itsi_J = Nothing
            _ValDesconto_itsi_J = Nothing
            _ValAcrescimo_itsi_J = Nothing
            _ValParcelaExcluida_itsi_J = Nothing
            _PorcItem_itsi_J = Nothing
        End Sub
        ''' <summary>
        ''' When FromJoinClause is Nothing, the column belongs to this table and the key is the bare
        ''' name, such as "Obra_itsi". Otherwise the key is qualified with the other join's alias,
        ''' so alias P gives "[P].[Obra_itsi]". The same column taken from two sources therefore
        ''' yields two separate conditions.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
            Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim FromColumn As JoinCondition

            Dim fromColumnName As String
            ' With FromJoinClause Nothing and Parameters.Obra_itsi, the key is "Obra_itsi". That
            ' is the same text the tear-off's Obra_itsi looks up, so whichever path runs first
            ' creates the condition the other returns.
            If FromJoinClause Is Nothing Then
                fromColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' The other clause's JoinedAlias qualifies the name, not this clause's. Two
                ' sources for one column give two keys and so two conditions.
                fromColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' A second request with the same key returns the existing condition rather than adding
            ' a duplicate. That condition keeps the ColumnParameter it was first created with.
            If _joinparameter.JoinConditions.ContainsKey(fromColumnName) Then
                ' The Operand argument is not applied to a condition that already exists. The
                ' stored condition keeps the operand it was created with.
                FromColumn = _joinparameter.JoinConditions.Item(fromColumnName)
            Else
                ' The empty text, False and Nothing arguments match those used by the tear-off.
                ' Only the last argument differs: Nothing here, where the tear-off passes
                ' "ItemProcSI".
                FromColumn = New JoinCondition(fromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' This calls the JoinParameter's own AddJoinCondition, which is separate from this
                ' function of the same name.
                _joinparameter.AddJoinCondition(FromColumn)
            End If

            Return FromColumn
        End Function

        ''' <summary>
        ''' Unlike the where tear-off, reads here do not pile up conditions. Each condition is
        ''' looked up by column name in the join's dictionary before a new one is created.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Holds the JoinParameter directly, not the JoinClause, so the wrapper's _J slots are
            ''' out of its reach and ClearJoinConditions must clear them separately.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' The literal "Empresa_itsi" appears in ContainsKey, in Item and as the condition's
            ''' first argument. A rename must change all three, or the second read would miss what
            ''' the first one added.
            ''' </summary>
            Public ReadOnly Property Empresa_itsi() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Empresa_itsi") Then
                        where = Me._clause.JoinConditions.Item("Empresa_itsi")
                    Else
                        ' Keyed by the bare column name and tagged with "ItemProcSI", the same
                        ' text as QuerySource. Renaming the table means changing the tag in all 17
                        ' properties as well.
                        where = New JoinCondition("Empresa_itsi", Parameters.Empresa_itsi, "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSI")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Looks up "Obra_itsi" before creating a condition, so a condition added by
            ''' AddJoinCondition with no source clause is returned here together with its original
            ''' operand.
            ''' </summary>
            Public ReadOnly Property Obra_itsi() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Obra_itsi") Then
                        where = Me._clause.JoinConditions.Item("Obra_itsi")
                    Else
                        where = New JoinCondition("Obra_itsi", Parameters.Obra_itsi, "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSI")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The second read finds the condition the first read added. The parameter used is the
            ''' Int one from Parameters.NumProc_itsi.
            ''' </summary>
            Public ReadOnly Property NumProc_itsi() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumProc_itsi") Then
                        where = Me._clause.JoinConditions.Item("NumProc_itsi")
                    Else
                        where = New JoinCondition("NumProc_itsi", Parameters.NumProc_itsi, "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSI")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Returns any existing "InsumoProc_itsi" condition. Otherwise it adds one carrying the
            ''' VarChar 10 parameter.
            ''' </summary>
            Public ReadOnly Property InsumoProc_itsi() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("InsumoProc_itsi") Then
                        where = Me._clause.JoinConditions.Item("InsumoProc_itsi")
                    Else
                        where = New JoinCondition("InsumoProc_itsi", Parameters.InsumoProc_itsi, "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSI")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Returns any existing "Item_itsi" condition. Otherwise it adds one carrying the
            ''' VarChar 50 parameter.
            ''' </summary>
            Public ReadOnly Property Item_itsi() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Item_itsi") Then
                        where = Me._clause.JoinConditions.Item("Item_itsi")
                    Else
                        where = New JoinCondition("Item_itsi", Parameters.Item_itsi, "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSI")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Returns any existing "Prod_itsi" condition. Otherwise it adds one carrying the Int
            ''' parameter.
            ''' </summary>
            Public ReadOnly Property Prod_itsi() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Prod_itsi") Then
                        where = Me._clause.JoinConditions.Item("Prod_itsi")
                    Else
                        where = New JoinCondition("Prod_itsi", Parameters.Prod_itsi, "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSI")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Returns any existing "Contrato_itsi" condition. Otherwise it adds one carrying the
            ''' Int parameter.
            ''' </summary>
            Public ReadOnly Property Contrato_itsi() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Contrato_itsi") Then
                        where = Me._clause.JoinConditions.Item("Contrato_itsi")
                    Else
                        where = New JoinCondition("Contrato_itsi", Parameters.Contrato_itsi, "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSI")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Returns any existing "Comp_itsi" condition. Otherwise it adds one carrying the
            ''' VarChar 10 parameter.
            ''' </summary>
            Public ReadOnly Property Comp_itsi() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Comp_itsi") Then
                        where = Me._clause.JoinConditions.Item("Comp_itsi")
                    Else
                        where = New JoinCondition("Comp_itsi", Parameters.Comp_itsi, "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSI")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Returns any existing "InsumoPL_itsi" condition. Otherwise it adds one carrying the
            ''' VarChar 10 parameter.
            ''' </summary>
            Public ReadOnly Property InsumoPL_itsi() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("InsumoPL_itsi") Then
                        where = Me._clause.JoinConditions.Item("InsumoPL_itsi")
                    Else
                        where = New JoinCondition("InsumoPL_itsi", Parameters.InsumoPL_itsi, "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSI")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Returns any existing "PLMes_itsi" condition. Otherwise it adds one carrying the
            ''' DateTime parameter.
            ''' </summary>
            Public ReadOnly Property PLMes_itsi() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("PLMes_itsi") Then
                        where = Me._clause.JoinConditions.Item("PLMes_itsi")
                    Else
                        where = New JoinCondition("PLMes_itsi", Parameters.PLMes_itsi, "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSI")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Returns any existing "Qtde_itsi" condition. Otherwise it adds one carrying the
            ''' adDouble parameter with 30 and 18S.
            ''' </summary>
            Public ReadOnly Property Qtde_itsi() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Qtde_itsi") Then
                        where = Me._clause.JoinConditions.Item("Qtde_itsi")
                    Else
                        where = New JoinCondition("Qtde_itsi", Parameters.Qtde_itsi, "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSI")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Returns any existing "Preco_itsi" condition. Otherwise it adds one carrying the
            ''' adDouble parameter with 30 and 18S.
            ''' </summary>
            Public ReadOnly Property Preco_itsi() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Preco_itsi") Then
                        where = Me._clause.JoinConditions.Item("Preco_itsi")
                    Else
                        where = New JoinCondition("Preco_itsi", Parameters.Preco_itsi, "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSI")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Returns any existing "Porc_itsi" condition. Otherwise it adds one carrying the
            ''' adDouble parameter with 18 and 17S.
            ''' </summary>
            Public ReadOnly Property Porc_itsi() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Porc_itsi") Then
                        where = Me._clause.JoinConditions.Item("Porc_itsi")
                    Else
                        where = New JoinCondition("Porc_itsi", Parameters.Porc_itsi, "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSI")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Returns any existing "ValDesconto_itsi" condition. Otherwise it adds one carrying
            ''' the adDouble parameter with 18 and 6S.
            ''' </summary>
            Public ReadOnly Property ValDesconto_itsi() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValDesconto_itsi") Then
                        where = Me._clause.JoinConditions.Item("ValDesconto_itsi")
                    Else
                        where = New JoinCondition("ValDesconto_itsi", Parameters.ValDesconto_itsi, "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSI")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Returns any existing "ValAcrescimo_itsi" condition. Otherwise it adds one carrying
            ''' the adDouble parameter with 18 and 6S.
            ''' </summary>
            Public ReadOnly Property ValAcrescimo_itsi() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValAcrescimo_itsi") Then
                        where = Me._clause.JoinConditions.Item("ValAcrescimo_itsi")
                    Else
                        where = New JoinCondition("ValAcrescimo_itsi", Parameters.ValAcrescimo_itsi, "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSI")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Returns any existing "ValParcelaExcluida_itsi" condition. Otherwise it adds one
            ''' carrying the adDouble parameter with 18 and 6S.
            ''' </summary>
            Public ReadOnly Property ValParcelaExcluida_itsi() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValParcelaExcluida_itsi") Then
                        where = Me._clause.JoinConditions.Item("ValParcelaExcluida_itsi")
                    Else
                        where = New JoinCondition("ValParcelaExcluida_itsi", Parameters.ValParcelaExcluida_itsi, "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSI")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Returns any existing "PorcItem_itsi" condition. Otherwise it adds one, the last of
            ''' the 17 columns.
            ''' </summary>
            Public ReadOnly Property PorcItem_itsi() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("PorcItem_itsi") Then
                        where = Me._clause.JoinConditions.Item("PorcItem_itsi")
                    Else
                        where = New JoinCondition("PorcItem_itsi", Parameters.PorcItem_itsi, "", WhereParameter.Operand.Equal, False, Nothing, "ItemProcSI")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The shared JoinParameter whose JoinConditions dictionary every property here checks.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Set once in the constructor. Every member of the wrapper works through it.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Built over the shared JoinParameter, so all wrappers for one alias work on the same
        ''' conditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' Created on first read and passed the same JoinParameter this wrapper holds.
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' The cache belongs to this wrapper only. A new wrapper from Joins(alias) starts empty but
        ''' gets the same condition back through the dictionary lookup.
        ''' </summary>
        Public ReadOnly Property Empresa_itsi() As JoinCondition
            Get
                ' After ClearJoinConditions this slot is Nothing again, so the next read goes
                ' through the tear-off into the emptied dictionary.
                If Me._Empresa_itsi_J Is Nothing Then
                    Me._Empresa_itsi_J = TearOff.Empresa_itsi
                End If
                Return Me._Empresa_itsi_J
            End Get
        End Property

        ''' <summary>
        ''' Cached Obra_itsi join condition for this wrapper only.
        ''' </summary>
        Public ReadOnly Property Obra_itsi() As JoinCondition
            Get
                If Me._Obra_itsi_J Is Nothing Then
                    Me._Obra_itsi_J = TearOff.Obra_itsi
                End If
                Return Me._Obra_itsi_J
            End Get
        End Property

        ''' <summary>
        ''' Cached NumProc_itsi join condition for this wrapper only.
        ''' </summary>
        Public ReadOnly Property NumProc_itsi() As JoinCondition
            Get
                If Me._NumProc_itsi_J Is Nothing Then
                    Me._NumProc_itsi_J = TearOff.NumProc_itsi
                End If
                Return Me._NumProc_itsi_J
            End Get
        End Property

        ''' <summary>
        ''' Cached InsumoProc_itsi join condition for this wrapper only.
        ''' </summary>
        Public ReadOnly Property InsumoProc_itsi() As JoinCondition
            Get
                If Me._InsumoProc_itsi_J Is Nothing Then
                    Me._InsumoProc_itsi_J = TearOff.InsumoProc_itsi
                End If
                Return Me._InsumoProc_itsi_J
            End Get
        End Property

        ''' <summary>
        ''' Cached Item_itsi join condition for this wrapper only.
        ''' </summary>
        Public ReadOnly Property Item_itsi() As JoinCondition
            Get
                If Me._Item_itsi_J Is Nothing Then
                    Me._Item_itsi_J = TearOff.Item_itsi
                End If
                Return Me._Item_itsi_J
            End Get
        End Property

        ''' <summary>
        ''' Cached Prod_itsi join condition for this wrapper only.
        ''' </summary>
        Public ReadOnly Property Prod_itsi() As JoinCondition
            Get
                If Me._Prod_itsi_J Is Nothing Then
                    Me._Prod_itsi_J = TearOff.Prod_itsi
                End If
                Return Me._Prod_itsi_J
            End Get
        End Property

        ''' <summary>
        ''' Cached Contrato_itsi join condition for this wrapper only.
        ''' </summary>
        Public ReadOnly Property Contrato_itsi() As JoinCondition
            Get
                If Me._Contrato_itsi_J Is Nothing Then
                    Me._Contrato_itsi_J = TearOff.Contrato_itsi
                End If
                Return Me._Contrato_itsi_J
            End Get
        End Property

        ''' <summary>
        ''' Cached Comp_itsi join condition for this wrapper only.
        ''' </summary>
        Public ReadOnly Property Comp_itsi() As JoinCondition
            Get
                If Me._Comp_itsi_J Is Nothing Then
                    Me._Comp_itsi_J = TearOff.Comp_itsi
                End If
                Return Me._Comp_itsi_J
            End Get
        End Property

        ''' <summary>
        ''' Cached InsumoPL_itsi join condition for this wrapper only.
        ''' </summary>
        Public ReadOnly Property InsumoPL_itsi() As JoinCondition
            Get
                If Me._InsumoPL_itsi_J Is Nothing Then
                    Me._InsumoPL_itsi_J = TearOff.InsumoPL_itsi
                End If
                Return Me._InsumoPL_itsi_J
            End Get
        End Property

        ''' <summary>
        ''' Cached PLMes_itsi join condition for this wrapper only.
        ''' </summary>
        Public ReadOnly Property PLMes_itsi() As JoinCondition
            Get
                If Me._PLMes_itsi_J Is Nothing Then
                    Me._PLMes_itsi_J = TearOff.PLMes_itsi
                End If
                Return Me._PLMes_itsi_J
            End Get
        End Property

        ''' <summary>
        ''' Cached Qtde_itsi join condition for this wrapper only.
        ''' </summary>
        Public ReadOnly Property Qtde_itsi() As JoinCondition
            Get
                If Me._Qtde_itsi_J Is Nothing Then
                    Me._Qtde_itsi_J = TearOff.Qtde_itsi
                End If
                Return Me._Qtde_itsi_J
            End Get
        End Property

        ''' <summary>
        ''' Cached Preco_itsi join condition for this wrapper only.
        ''' </summary>
        Public ReadOnly Property Preco_itsi() As JoinCondition
            Get
                If Me._Preco_itsi_J Is Nothing Then
                    Me._Preco_itsi_J = TearOff.Preco_itsi
                End If
                Return Me._Preco_itsi_J
            End Get
        End Property

        ''' <summary>
        ''' Cached Porc_itsi join condition for this wrapper only.
        ''' </summary>
        Public ReadOnly Property Porc_itsi() As JoinCondition
            Get
                If Me._Porc_itsi_J Is Nothing Then
                    Me._Porc_itsi_J = TearOff.Porc_itsi
                End If
                Return Me._Porc_itsi_J
            End Get
        End Property

        ''' <summary>
        ''' Cached ValDesconto_itsi join condition for this wrapper only.
        ''' </summary>
        Public ReadOnly Property ValDesconto_itsi() As JoinCondition
            Get
                If Me._ValDesconto_itsi_J Is Nothing Then
                    Me._ValDesconto_itsi_J = TearOff.ValDesconto_itsi
                End If
                Return Me._ValDesconto_itsi_J
            End Get
        End Property

        ''' <summary>
        ''' Cached ValAcrescimo_itsi join condition for this wrapper only.
        ''' </summary>
        Public ReadOnly Property ValAcrescimo_itsi() As JoinCondition
            Get
                If Me._ValAcrescimo_itsi_J Is Nothing Then
                    Me._ValAcrescimo_itsi_J = TearOff.ValAcrescimo_itsi
                End If
                Return Me._ValAcrescimo_itsi_J
            End Get
        End Property

        ''' <summary>
        ''' Cached ValParcelaExcluida_itsi join condition for this wrapper only.
        ''' </summary>
        Public ReadOnly Property ValParcelaExcluida_itsi() As JoinCondition
            Get
                If Me._ValParcelaExcluida_itsi_J Is Nothing Then
                    Me._ValParcelaExcluida_itsi_J = TearOff.ValParcelaExcluida_itsi
                End If
                Return Me._ValParcelaExcluida_itsi_J
            End Get
        End Property

        ''' <summary>
        ''' Cached PorcItem_itsi join condition for this wrapper only.
        ''' </summary>
        Public ReadOnly Property PorcItem_itsi() As JoinCondition
            Get
                If Me._PorcItem_itsi_J Is Nothing Then
                    Me._PorcItem_itsi_J = TearOff.PorcItem_itsi
                End If
                Return Me._PorcItem_itsi_J
            End Get
        End Property


        ''' <summary>
        ''' These slots cache objects that live in the shared dictionary, so clearing the dictionary
        ''' through another wrapper leaves these slots pointing at conditions that are no longer
        ''' registered.
        ''' </summary>
        Private _Empresa_itsi_J As JoinCondition = Nothing
        Private _Obra_itsi_J As JoinCondition = Nothing
        Private _NumProc_itsi_J As JoinCondition = Nothing
        Private _InsumoProc_itsi_J As JoinCondition = Nothing
        Private _Item_itsi_J As JoinCondition = Nothing
        Private _Prod_itsi_J As JoinCondition = Nothing
        Private _Contrato_itsi_J As JoinCondition = Nothing
        Private _Comp_itsi_J As JoinCondition = Nothing
        Private _InsumoPL_itsi_J As JoinCondition = Nothing
        Private _PLMes_itsi_J As JoinCondition = Nothing
        Private _Qtde_itsi_J As JoinCondition = Nothing
        Private _Preco_itsi_J As JoinCondition = Nothing
        Private _Porc_itsi_J As JoinCondition = Nothing
        Private _ValDesconto_itsi_J As JoinCondition = Nothing
        Private _ValAcrescimo_itsi_J As JoinCondition = Nothing
        Private _ValParcelaExcluida_itsi_J As JoinCondition = Nothing
        Private _PorcItem_itsi_J As JoinCondition = Nothing

    End Class
#End Region
    ''' <summary>
    ''' Indexer by alias. Each access builds a new JoinClause around the stored JoinParameter and
    ''' returns Nothing for an unknown alias, so callers must check the result before use.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Shadows hides the base member of the same name. Code typed as JoinsProxy gets a
        ''' JoinClause, while code typed as ListJoinsParameter still reaches the base Item.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' MyBase.Item is reached only for an alias that Contains reports.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Nothing until Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created once and registered with the query on first access. The query knows only this
    ''' instance, so it must not be replaced.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                ' SetJoins runs only inside this branch, so the query is given the proxy once per
                ' entity.
                MyBase.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property

#Region "Métodos De Data Access Entity Summit"

#Region "Validações IMProtetcted"

    ''' <summary>
    ''' A Nothing info is passed straight through. Its first property read in ValidaDadosNotNull
    ''' then raises a NullReferenceException, which is rethrown unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objItemProcSIInfo As ItemProcSIInfo)
        Try
            ' ValidaDados is the single entry point used by AddNew, Insert and Alter. A rule added
            ' to ValidaDadosNotNull therefore applies to all three.
            ValidaDadosNotNull(objItemProcSIInfo)

        Catch ex As Exception
            ' Throw without an argument rethrows with the original stack trace. The Try adds no
            ' handling of its own, and the same holds for the other Try blocks in this region.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Comp_itsi As String, ByVal Contrato_itsi As Int32, ByVal Empresa_itsi As Int16, ByVal InsumoPL_itsi As String,
 ByVal InsumoProc_itsi As String, ByVal Item_itsi As String, ByVal NumProc_itsi As Int32, ByVal Obra_itsi As String, ByVal PLMes_itsi As DateTime, ByVal Prod_itsi As Int32)
    End Sub

    ''' <summary>
    ''' IsNothing is true only for Nothing, so a field holding "" passes this check and is not
    ''' reported.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objItemProcSIInfo As ItemProcSIInfo)

        ' Only the five string key fields and PLMes_itsi are checked. The integer key fields are
        ' value types and can never be Nothing, so they are never reported here. PLMes_itsi cannot
        ' be Nothing either, so it counts as missing when it equals the midnight literal it is
        ' compared with.
        Dim strCamposObrigatorios As String = ""

        Try

            '-- Valida Se tem preenchimento para Campos Obrigatórios
            ' obra
            If IsNothing(objItemProcSIInfo.Obra_itsi) Then strCamposObrigatorios &= "Obra_itsi,"
            ' InsumoProc
            If IsNothing(objItemProcSIInfo.InsumoProc_itsi) Then strCamposObrigatorios &= "InsumoProc_itsi,"
            'item
            If IsNothing(objItemProcSIInfo.Item_itsi) Then strCamposObrigatorios &= "Item_itsi,"
            'comp
            If IsNothing(objItemProcSIInfo.Comp_itsi) Then strCamposObrigatorios &= "Comp_itsi,"
            'insumoPL
            If IsNothing(objItemProcSIInfo.InsumoPL_itsi) Then strCamposObrigatorios &= "InsumoPL_itsi,"
            'PLMes
            If objItemProcSIInfo.PLMes_itsi = CDate("#12:00:00 AM#") Then strCamposObrigatorios &= "PLMes_itsi,"

            ' All missing fields are reported in a single exception rather than one per field. The
            ' list keeps its trailing comma: with Obra and Comp missing, the second argument is
            ' "Obra_itsi,Comp_itsi,".
            If Not (strCamposObrigatorios = "") Then
                ' The field list travels as the second argument, and the first is passed empty.
                Throw New ExceptionValoresInvalidos("", strCamposObrigatorios)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Adicionar Alterar Deletar"

    ''' <summary>
    ''' Validation runs before any row is added or found. An info missing a required field throws
    ''' ExceptionValoresInvalidos and leaves the loaded rows untouched.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objItemProcSIInfo As ItemProcSIInfo)

        Try
            Call ValidaDados(objItemProcSIInfo)

            ' When rows are loaded, the key is looked up first. A match is overwritten in place
            ' rather than duplicated, so this call adds or updates within the loaded set. When no
            ' rows are loaded, a new row is always added.
            If ((Me.RowCount) <> 0) Then

                ' FindByPrimaryKey moves the cursor. On a match, every assignment below goes to
                ' that row.
                Me.FindByPrimaryKey(objItemProcSIInfo)

                ' --- Se não Encontrou
                ' -----------------------
                If Me.DefaultView.EOF Then
                    ' MyBase.AddNew is called directly, so a derived override of the parameterless
                    ' AddNew is not run on this path.
                    MyBase.AddNew()
                End If

            Else
                ' With no rows loaded there is nothing to match, so a row is added without a
                ' search.
                MyBase.AddNew()
            End If


            ' Every field is written whether the row is new or found. The key fields are included;
            ' on a found row they receive the values they already hold.
            Me.Empresa_itsi = objItemProcSIInfo.Empresa_itsi
            Me.Obra_itsi = objItemProcSIInfo.Obra_itsi
            Me.NumProc_itsi = objItemProcSIInfo.NumProc_itsi
            Me.InsumoProc_itsi = objItemProcSIInfo.InsumoProc_itsi
            Me.Item_itsi = objItemProcSIInfo.Item_itsi
            Me.Prod_itsi = objItemProcSIInfo.Prod_itsi
            Me.Contrato_itsi = objItemProcSIInfo.Contrato_itsi
            Me.Comp_itsi = objItemProcSIInfo.Comp_itsi
            Me.InsumoPL_itsi = objItemProcSIInfo.InsumoPL_itsi
            Me.PLMes_itsi = objItemProcSIInfo.PLMes_itsi
            ' Qtde_itsi and Preco_itsi are copied as typed Doubles, so a NULL state on the info
            ' cannot reach the row through them.
            Me.Qtde_itsi = objItemProcSIInfo.Qtde_itsi
            Me.Preco_itsi = objItemProcSIInfo.Preco_itsi
            ' Porc_itsi is the only column here whose NULL state is checked and carried over. All
            ' other columns are always assigned a typed value.
            If objItemProcSIInfo.IsColumnNull(objItemProcSIInfo.ColumnNames().Porc_itsi) Then
                Me.SetColumnNull(objItemProcSIInfo.ColumnNames().Porc_itsi)
            Else
                Me.Porc_itsi = objItemProcSIInfo.Porc_itsi
            End If
            ' The three Val columns and PorcItem_itsi are copied as typed Doubles with no NULL
            ' check.
            Me.ValDesconto_itsi = objItemProcSIInfo.ValDesconto_itsi
            Me.ValAcrescimo_itsi = objItemProcSIInfo.ValAcrescimo_itsi
            Me.ValParcelaExcluida_itsi = objItemProcSIInfo.ValParcelaExcluida_itsi
            Me.PorcItem_itsi = objItemProcSIInfo.PorcItem_itsi


        Catch ex As Exception
            Throw

        End Try

    End Sub


    ''' <summary>
    ''' Validation runs before the base Insert. A missing required field throws
    ''' ExceptionValoresInvalidos before any database work.
    ''' </summary>
    Public Sub Insert(ByVal objItemProcSIInfo As ItemProcSIInfo)
        Try

            Call ValidaDados(objItemProcSIInfo)
            ' The validated info goes to the base Insert as it is. This method adds only the
            ' required-field check in front.
            MyBase.Insert(objItemProcSIInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs before the base Alter. The same required-field rule as Insert applies.
    ''' </summary>
    Public Sub Alter(ByVal objItemProcSIInfo As ItemProcSIInfo)

        Try
            Call ValidaDados(objItemProcSIInfo)
            ' The validated info goes to the base Alter as it is.
            MyBase.Alter(objItemProcSIInfo)

        Catch ex As Exception
            Throw
        End Try


    End Sub


    ''' <summary>
    ''' Deletes by the ten key values alone. They are copied into a new info and passed to the info
    ''' overload, which deletes in the database and among the loaded rows.
    ''' </summary>
    Public Sub Delete(ByVal Comp_itsi As String, ByVal Contrato_itsi As Int32, ByVal Empresa_itsi As Int16, ByVal InsumoPL_itsi As String,
  ByVal InsumoProc_itsi As String, ByVal Item_itsi As String, ByVal NumProc_itsi As Int32, ByVal Obra_itsi As String,
 ByVal PLMes_itsi As DateTime, ByVal Prod_itsi As Int32)
        Try

            Call ValidaDELETE(Comp_itsi, Contrato_itsi, Empresa_itsi, InsumoPL_itsi, InsumoProc_itsi, Item_itsi, NumProc_itsi, Obra_itsi, PLMes_itsi, Prod_itsi)

            ' Only the ten key fields are set. The seven non-key fields stay at whatever a new
            ' ItemProcSIInfo holds.
            Dim objItemProcSIInfo As New ItemProcSIInfo
            objItemProcSIInfo.Empresa_itsi = Empresa_itsi
            objItemProcSIInfo.Obra_itsi = Obra_itsi
            objItemProcSIInfo.NumProc_itsi = NumProc_itsi
            objItemProcSIInfo.InsumoProc_itsi = InsumoProc_itsi
            objItemProcSIInfo.Item_itsi = Item_itsi
            objItemProcSIInfo.Prod_itsi = Prod_itsi
            objItemProcSIInfo.Contrato_itsi = Contrato_itsi
            objItemProcSIInfo.Comp_itsi = Comp_itsi
            objItemProcSIInfo.InsumoPL_itsi = InsumoPL_itsi
            objItemProcSIInfo.PLMes_itsi = PLMes_itsi

            ' Calling the info overload means the removal from the loaded rows and the restore of
            ' position and filter apply to this path too.
            Delete(objItemProcSIInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Removes the row from the table and, when rows are loaded, from this entity's rows too. The
    ''' cursor position and filter are restored afterwards.
    ''' </summary>
    Public Sub Delete(ByVal objItemProcSIInfo As ItemProcSIInfo)
        Dim objItemProcSI As New ItemProcSI

        Try

            Call ValidaDELETE(objItemProcSIInfo.[Comp_itsi], objItemProcSIInfo.[Contrato_itsi], objItemProcSIInfo.[Empresa_itsi],
                              objItemProcSIInfo.[InsumoPL_itsi], objItemProcSIInfo.[InsumoProc_itsi], objItemProcSIInfo.[Item_itsi],
                             objItemProcSIInfo.[NumProc_itsi], objItemProcSIInfo.[Obra_itsi], objItemProcSIInfo.[PLMes_itsi], objItemProcSIInfo.[Prod_itsi])

            ' The database delete runs first. The block below only removes the same row from the
            ' rows already loaded in this entity, so the loaded set matches the table. When
            ' nothing is loaded (RowCount 0), only the database delete happens.
            MyBase.Delete(objItemProcSIInfo)

            If ((Me.RowCount) <> 0) Then

                ' The position and filter are saved before FindByPrimaryKey moves the cursor and
                ' are restored afterwards. This keeps the caller's current row and filter after a
                ' different row is removed.
                Me.ArmazenarPosicaoEFiltro()

                ' The lookup uses a new info that holds only the ten key fields. Non-key values in
                ' the caller's object play no part in finding the row.
                Dim objItemProcSIInfoFKC As New ItemProcSIInfo
                objItemProcSIInfoFKC.Empresa_itsi = objItemProcSIInfo.Empresa_itsi
                objItemProcSIInfoFKC.Obra_itsi = objItemProcSIInfo.Obra_itsi
                objItemProcSIInfoFKC.NumProc_itsi = objItemProcSIInfo.NumProc_itsi
                objItemProcSIInfoFKC.InsumoProc_itsi = objItemProcSIInfo.InsumoProc_itsi
                objItemProcSIInfoFKC.Item_itsi = objItemProcSIInfo.Item_itsi
                objItemProcSIInfoFKC.Prod_itsi = objItemProcSIInfo.Prod_itsi
                objItemProcSIInfoFKC.Contrato_itsi = objItemProcSIInfo.Contrato_itsi
                objItemProcSIInfoFKC.Comp_itsi = objItemProcSIInfo.Comp_itsi
                objItemProcSIInfoFKC.InsumoPL_itsi = objItemProcSIInfo.InsumoPL_itsi
                objItemProcSIInfoFKC.PLMes_itsi = objItemProcSIInfo.PLMes_itsi

                ' If no loaded row matches, the lookup leaves the cursor at EOF, which the next
                ' check reads.
                Me.FindByPrimaryKey(objItemProcSIInfoFKC)

                ' EOF after the lookup means the row was not among the loaded rows, so nothing is
                ' removed locally.
                If Not (Me.DefaultView.EOF) Then
                    ' adAffectCurrent limits both the removal and the acceptance to the row found.
                    ' Pending edits on other loaded rows are left as they are.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

                End If

                ' Runs whether or not a loaded row was removed, so the caller's position and
                ' filter come back in both cases.
                Me.RestaurarPosicaoFiltro()

            End If
        Catch ex As Exception
            Throw

        End Try
    End Sub

#End Region


#Region "GetInfoData"

    Public Function GetInfoData() As ItemProcSIInfo

        ' A new info on every call. Values are copied into it, so changing the returned info
        ' leaves the current row as it is.
        Dim objItemProcSIInfo As New ItemProcSIInfo

        ' The block is skipped when there is no current row, that is, when EOF or BOF is set,
        ' as on an empty set or past the last row. The returned info then has none of its
        ' fields assigned.
        If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then
            ' Each typed getter reads the current row. Only Porc_itsi is checked for NULL before
            ' it is copied.
            objItemProcSIInfo.Empresa_itsi = Me.Empresa_itsi
            objItemProcSIInfo.Obra_itsi = Me.Obra_itsi
            objItemProcSIInfo.NumProc_itsi = Me.NumProc_itsi
            objItemProcSIInfo.InsumoProc_itsi = Me.InsumoProc_itsi
            objItemProcSIInfo.Item_itsi = Me.Item_itsi
            objItemProcSIInfo.Prod_itsi = Me.Prod_itsi
            objItemProcSIInfo.Contrato_itsi = Me.Contrato_itsi
            objItemProcSIInfo.Comp_itsi = Me.Comp_itsi
            objItemProcSIInfo.InsumoPL_itsi = Me.InsumoPL_itsi
            objItemProcSIInfo.PLMes_itsi = Me.PLMes_itsi
            objItemProcSIInfo.Qtde_itsi = Me.Qtde_itsi
            objItemProcSIInfo.Preco_itsi = Me.Preco_itsi
            ' When the column is NULL, the info's Porc_itsi is left unassigned. This mirrors the
            ' NULL handling for the same column in AddNew.
            If Not Me.IsColumnNull("Porc_itsi") Then
                objItemProcSIInfo.Porc_itsi = Me.Porc_itsi
            End If
            objItemProcSIInfo.ValDesconto_itsi = Me.ValDesconto_itsi
            objItemProcSIInfo.ValAcrescimo_itsi = Me.ValAcrescimo_itsi
            objItemProcSIInfo.ValParcelaExcluida_itsi = Me.ValParcelaExcluida_itsi
            objItemProcSIInfo.PorcItem_itsi = Me.PorcItem_itsi

        End If

        ' The same info instance is returned whether or not a current row existed, so callers
        ' cannot tell the two cases apart from the object alone.
        Return objItemProcSIInfo
    End Function

#End Region

#End Region

End Class
