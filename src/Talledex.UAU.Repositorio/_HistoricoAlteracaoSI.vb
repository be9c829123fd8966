' Maps the HistoricoAlteracaoSI table onto a base entity that keeps loaded rows in a recordset
' with a cursor, and exposes its 19 columns through typed properties and through s_ text
' properties that treat "" as null. Loading goes through LoadAll or LoadByPrimaryKey into the base
' LoadFromSql. The overrides GetInsertCommand, GetUpdateCommand and GetDeleteCommand build
' commands whose parameters all come from the nested Parameters class. AddNew, Insert and Alter
' take an info object and run ValidaDados first. Delete passes the nine key values to the base
' Delete and then drops the matching loaded row. Key arguments follow the alphabetical order of
' GetPrimaryKeyFields, parameters follow table order, and ColumnNames, Parameters and the GetField
' name strings must agree on every column name.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Encapsulates the 'HistoricoAlteracaoSI' table
''' </summary>
Public MustInherit Class _HistoricoAlteracaoSI
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds the Field references that the typed properties pass to GetField along with each
    ''' column's name.
    ''' </summary>
    Private fields As MyFields = New MyFields

    ''' <summary>
    ''' Every SQL statement built in this class uses QuerySource as the table name.
    ''' </summary>
    Public Sub New()
        ' It is assigned before anything else in the class runs, so a subclass constructor that
        ' calls MyBase.New already sees it. The where tear-offs also pass this same value to
        ' AddWhereParemeter, which tags each condition with the table.
        Me.QuerySource = "HistoricoAlteracaoSI"
    End Sub

    ''' <summary>
    ''' A plain pass-through, so a blank row is added with no validation and no key lookup. The
    ''' validated path is the info overload further down, and that overload calls MyBase.AddNew
    ''' directly rather than this method.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads every row, with no filter and no parameters.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' Nothing is passed instead of an empty dictionary because the text below has no
        ' placeholders. Unlike the other statements built here, this one does not wrap the table
        ' name in brackets.
        Dim parametersList As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametersList, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Arguments come in alphabetical column order, matching GetPrimaryKeyFields. The dictionary
    ''' below is filled in table column order, the same order CreateParameters appends.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Comp_hsi As String, ByVal Contrato_hsi As Integer, ByVal Empresa_hsi As Short, ByVal Ins_hsi As String, ByVal Item_hsi As String, ByVal Mes_hsi As DateTime, ByVal Num_hsi As Integer, ByVal Obra_hsi As String, ByVal Prod_hsi As Integer) As Boolean
        ' ListDictionary keeps entries in the order they are added. That is why the order of the
        ' Add calls below decides the order of the declarations built from it.
        Dim parametersList As ListDictionary = New ListDictionary
        Dim sWhere As String = ""

        ' Each key is the parameter object and each value is the argument. Empresa_hsi arrives as
        ' a Short and pairs with the SmallInt parameter.
        parametersList.Add(Parameters.Empresa_hsi, Empresa_hsi)
        ' Obra_hsi pairs with a VarChar parameter of size 5. Nothing in this method shortens or
        ' checks a longer argument.
        parametersList.Add(Parameters.Obra_hsi, Obra_hsi)
        parametersList.Add(Parameters.Prod_hsi, Prod_hsi)
        parametersList.Add(Parameters.Contrato_hsi, Contrato_hsi)
        parametersList.Add(Parameters.Item_hsi, Item_hsi)
        parametersList.Add(Parameters.Comp_hsi, Comp_hsi)
        parametersList.Add(Parameters.Ins_hsi, Ins_hsi)
        ' The only DateTime among the key parts. It is passed exactly as given, time of day
        ' included.
        parametersList.Add(Parameters.Mes_hsi, Mes_hsi)
        parametersList.Add(Parameters.Num_hsi, Num_hsi)

        ' The declaration text is built from the parameter list, so every key parameter must be
        ' added before this call.
        Dim sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(CType(parametersList, IDictionary))
        ' sWhere is still empty here, so this text ends at "WHERE ". The key condition is appended
        ' in the LoadFromSql call below.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
        sWhere = MyBase.GetWherePrimaryKey()

        ' The Boolean result is whatever LoadFromSql returns. This method adds no check of its
        ' own, for a missing row or for any other outcome.
        Return MyBase.LoadFromSql(sql & sWhere, parametersList, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' A Static local in an instance method, so each entity builds its column-name object once and
    ''' returns the same instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As HistoricoAlteracaoSIColumnNames
        Static colNames As HistoricoAlteracaoSIColumnNames
        If colNames Is Nothing Then
            colNames = New HistoricoAlteracaoSIColumnNames
        End If
        ' Callers get the COM-visible name object rather than the ColumnNames constants.
        Return colNames
    End Function

#Region "Properties"

    ''' <summary>
    ''' Typed accessors read and write the current row. The name string passed to GetField must
    ''' match the column name in ColumnNames.
    ''' </summary>
    Public Overridable Property Empresa_hsi() As Short
        Get
            ' Only the s_ form tests IsColumnNull before reading. This getter hands the field
            ' straight to GetShort, the Short reader that matches the SmallInt parameter.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_hsi, "Empresa_hsi"))
        End Get
        Set(ByVal Value As Short)
            ' The value is written to whichever row the cursor is on. Both AddNew(info) and
            ' s_Empresa_hsi set this column through this setter.
            MyBase.SetShort(MyBase.GetField(fields.Empresa_hsi, "Empresa_hsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A key text column, VarChar of size 5 in Parameters. It is one of the strings that
    ''' ValidaDadosNotNull requires to be something other than Nothing.
    ''' </summary>
    Public Overridable Property Obra_hsi() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_hsi, "Obra_hsi"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_hsi, "Obra_hsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' An Integer key part, read and written through the Integer accessors to match the Int
    ''' parameter. It is the last argument of LoadByPrimaryKey and of Delete.
    ''' </summary>
    Public Overridable Property Prod_hsi() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Prod_hsi, "Prod_hsi"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Prod_hsi, "Prod_hsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' An Integer key part. It comes second in the alphabetical argument lists of LoadByPrimaryKey
    ''' and Delete.
    ''' </summary>
    Public Overridable Property Contrato_hsi() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_hsi, "Contrato_hsi"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Contrato_hsi, "Contrato_hsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The widest key text column, VarChar 50. ValidaDadosNotNull requires it to be something other
    ''' than Nothing.
    ''' </summary>
    Public Overridable Property Item_hsi() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Item_hsi, "Item_hsi"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Item_hsi, "Item_hsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A key text column, VarChar 10. It is first in GetPrimaryKeyFields and therefore the first
    ''' argument of LoadByPrimaryKey and Delete.
    ''' </summary>
    Public Overridable Property Comp_hsi() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Comp_hsi, "Comp_hsi"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Comp_hsi, "Comp_hsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A key text column, VarChar 10 like Comp_hsi. It is fourth in the alphabetical key order.
    ''' </summary>
    Public Overridable Property Ins_hsi() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Ins_hsi, "Ins_hsi"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Ins_hsi, "Ins_hsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A DateTime key part. Its value reaches the DateTime parameter unchanged, so a caller's time
    ''' of day is part of the key value sent.
    ''' </summary>
    Public Overridable Property Mes_hsi() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Mes_hsi, "Mes_hsi"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Mes_hsi, "Mes_hsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' An Integer key part. It is ninth in table order and the last parameter GetDeleteCommand
    ''' appends.
    ''' </summary>
    Public Overridable Property Num_hsi() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_hsi, "Num_hsi"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_hsi, "Num_hsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The first non-key column in table order. It is a DateTime, and one of the two dates that
    ''' ValidaDadosNotNull tests.
    ''' </summary>
    Public Overridable Property DataAlt_hsi() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_hsi, "DataAlt_hsi"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_hsi, "DataAlt_hsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Double column. Its parameter is built from DataTypeEnum.adDouble with two numeric
    ''' arguments, unlike the SqlDbType-based ones.
    ''' </summary>
    Public Overridable Property ValorSiAnt_hsi() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorSiAnt_hsi, "ValorSiAnt_hsi"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorSiAnt_hsi, "ValorSiAnt_hsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Double column with the same accessors and the same parameter shape as ValorSiAnt_hsi.
    ''' </summary>
    Public Overridable Property ValorSiAtual_hsi() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorSiAtual_hsi, "ValorSiAtual_hsi"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorSiAtual_hsi, "ValorSiAtual_hsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A text column, VarChar 8. It is the only non-key string that ValidaDadosNotNull requires.
    ''' </summary>
    Public Overridable Property UsrAlt_hsi() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_hsi, "UsrAlt_hsi"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_hsi, "UsrAlt_hsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The only Byte column, read with GetByte and paired with the TinyInt parameter. In
    ''' s_Origem_hsi, SetByteAsString does the text conversion.
    ''' </summary>
    Public Overridable Property Origem_hsi() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Origem_hsi, "Origem_hsi"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Origem_hsi, "Origem_hsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Double column with an adDouble parameter. It is not part of the key and is not validated.
    ''' </summary>
    Public Overridable Property QtdeServAnt_hsi() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.QtdeServAnt_hsi, "QtdeServAnt_hsi"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.QtdeServAnt_hsi, "QtdeServAnt_hsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Double column. It is copied with no null test in both AddNew(info) and GetInfoData.
    ''' </summary>
    Public Overridable Property CoefAnt_hsi() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.CoefAnt_hsi, "CoefAnt_hsi"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.CoefAnt_hsi, "CoefAnt_hsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Double column. Like the other Double columns it is written in insert and update but never
    ''' appears in delete.
    ''' </summary>
    Public Overridable Property PrecoAnt_hsi() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PrecoAnt_hsi, "PrecoAnt_hsi"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PrecoAnt_hsi, "PrecoAnt_hsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' An Integer non-key column. It is the last column copied without a null test, before
    ''' NumIsap_hsi.
    ''' </summary>
    Public Overridable Property ProdEqAnt_hsi() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.ProdEqAnt_hsi, "ProdEqAnt_hsi"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.ProdEqAnt_hsi, "ProdEqAnt_hsi"), Value)
        End Set
    End Property

    ''' <summary>
    ''' AddNew(info) and GetInfoData test and carry over the null state of this column only. Every
    ''' other typed copy in those methods goes through these accessors with no null test.
    ''' </summary>
    Public Overridable Property NumIsap_hsi() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumIsap_hsi, "NumIsap_hsi"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumIsap_hsi, "NumIsap_hsi"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' Null and empty string are treated as the same here. A null column reads as "", and assigning
    ''' "" sets the column null. The same rule holds for every s_ property, so an empty string
    ''' cannot be stored through them.
    ''' </summary>
    Public Overridable Property s_Empresa_hsi() As String
        Get
            ' The null test uses the column name and runs before GetField, so a null column never
            ' reaches GetShortAsString.
            If MyBase.IsColumnNull("Empresa_hsi") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_hsi, "Empresa_hsi"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's = on strings treats Nothing as equal to String.Empty, so assigning Nothing also
            ' takes this branch and sets the column null.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Empresa_hsi")
            Else
                ' Text that is not empty goes through SetShortAsString and is stored with the
                ' typed property.
                Me.Empresa_hsi = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For this text column the value still passes through SetStringAsString before the typed
    ''' setter stores it. The null test reads the column by the literal name "Obra_hsi".
    ''' </summary>
    Public Overridable Property s_Obra_hsi() As String
        Get
            If MyBase.IsColumnNull("Obra_hsi") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_hsi, "Obra_hsi"))
            End If
        End Get
        Set(ByVal Value As String)
            ' For text columns too, "" means null, not an empty value.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obra_hsi")
            Else
                Me.Obra_hsi = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Integer pair GetIntegerAsString and SetIntegerAsString does the conversion. Nothing here
    ''' checks the text, so non-numeric input is left to SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_Prod_hsi() As String
        Get
            If MyBase.IsColumnNull("Prod_hsi") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Prod_hsi, "Prod_hsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Prod_hsi")
            Else
                Me.Prod_hsi = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same Integer pair as s_Prod_hsi. The parsed value then goes through the typed
    ''' Contrato_hsi setter.
    ''' </summary>
    Public Overridable Property s_Contrato_hsi() As String
        Get
            If MyBase.IsColumnNull("Contrato_hsi") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_hsi, "Contrato_hsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Contrato_hsi")
            Else
                Me.Contrato_hsi = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The String pair. A non-empty value still passes through SetStringAsString before the typed
    ''' Item_hsi setter stores it.
    ''' </summary>
    Public Overridable Property s_Item_hsi() As String
        Get
            If MyBase.IsColumnNull("Item_hsi") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_hsi, "Item_hsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Item_hsi")
            Else
                Me.Item_hsi = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning "" or Nothing sets this key column null in the current row.
    ''' </summary>
    Public Overridable Property s_Comp_hsi() As String
        Get
            If MyBase.IsColumnNull("Comp_hsi") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Comp_hsi, "Comp_hsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Comp_hsi")
            Else
                Me.Comp_hsi = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The null test uses the literal "Ins_hsi", which must stay equal to ColumnNames.Ins_hsi and
    ''' to the name passed to GetField.
    ''' </summary>
    Public Overridable Property s_Ins_hsi() As String
        Get
            If MyBase.IsColumnNull("Ins_hsi") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Ins_hsi, "Ins_hsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Ins_hsi")
            Else
                Me.Ins_hsi = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text goes through GetDateTimeAsString and SetDateTimeAsString. The format and culture
    ''' they use are not set here.
    ''' </summary>
    Public Overridable Property s_Mes_hsi() As String
        Get
            If MyBase.IsColumnNull("Mes_hsi") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Mes_hsi, "Mes_hsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Mes_hsi")
            Else
                Me.Mes_hsi = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Integer pair, as for the other Int columns. "" sets this key column null.
    ''' </summary>
    Public Overridable Property s_Num_hsi() As String
        Get
            If MyBase.IsColumnNull("Num_hsi") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_hsi, "Num_hsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_hsi")
            Else
                Me.Num_hsi = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same date pair as s_Mes_hsi. Nulling the column here is not seen by ValidaDadosNotNull,
    ''' which checks info objects, not the row.
    ''' </summary>
    Public Overridable Property s_DataAlt_hsi() As String
        Get
            If MyBase.IsColumnNull("DataAlt_hsi") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_hsi, "DataAlt_hsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAlt_hsi")
            Else
                Me.DataAlt_hsi = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double text goes through GetDoubleAsString and SetDoubleAsString. Decimal separator handling
    ''' is theirs and is not set here.
    ''' </summary>
    Public Overridable Property s_ValorSiAnt_hsi() As String
        Get
            If MyBase.IsColumnNull("ValorSiAnt_hsi") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorSiAnt_hsi, "ValorSiAnt_hsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorSiAnt_hsi")
            Else
                Me.ValorSiAnt_hsi = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same Double pair as s_ValorSiAnt_hsi.
    ''' </summary>
    Public Overridable Property s_ValorSiAtual_hsi() As String
        Get
            If MyBase.IsColumnNull("ValorSiAtual_hsi") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorSiAtual_hsi, "ValorSiAtual_hsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorSiAtual_hsi")
            Else
                Me.ValorSiAtual_hsi = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The String pair for the VarChar 8 column. Length is not checked at this point.
    ''' </summary>
    Public Overridable Property s_UsrAlt_hsi() As String
        Get
            If MyBase.IsColumnNull("UsrAlt_hsi") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_hsi, "UsrAlt_hsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrAlt_hsi")
            Else
                Me.UsrAlt_hsi = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' SetByteAsString returns a Byte, so its result always fits the typed setter. What it does
    ''' with text outside that range is up to SetByteAsString.
    ''' </summary>
    Public Overridable Property s_Origem_hsi() As String
        Get
            If MyBase.IsColumnNull("Origem_hsi") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Origem_hsi, "Origem_hsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Origem_hsi")
            Else
                Me.Origem_hsi = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Double pair. "" sets the column null instead of zero.
    ''' </summary>
    Public Overridable Property s_QtdeServAnt_hsi() As String
        Get
            If MyBase.IsColumnNull("QtdeServAnt_hsi") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeServAnt_hsi, "QtdeServAnt_hsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("QtdeServAnt_hsi")
            Else
                Me.QtdeServAnt_hsi = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Double pair, as for the other Double columns.
    ''' </summary>
    Public Overridable Property s_CoefAnt_hsi() As String
        Get
            If MyBase.IsColumnNull("CoefAnt_hsi") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.CoefAnt_hsi, "CoefAnt_hsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CoefAnt_hsi")
            Else
                Me.CoefAnt_hsi = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Double pair. Reading a null column gives "" rather than any number.
    ''' </summary>
    Public Overridable Property s_PrecoAnt_hsi() As String
        Get
            If MyBase.IsColumnNull("PrecoAnt_hsi") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PrecoAnt_hsi, "PrecoAnt_hsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("PrecoAnt_hsi")
            Else
                Me.PrecoAnt_hsi = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Integer pair for this non-key column.
    ''' </summary>
    Public Overridable Property s_ProdEqAnt_hsi() As String
        Get
            If MyBase.IsColumnNull("ProdEqAnt_hsi") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.ProdEqAnt_hsi, "ProdEqAnt_hsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ProdEqAnt_hsi")
            Else
                Me.ProdEqAnt_hsi = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' "" nulls NumIsap_hsi here, just as AddNew(info) nulls it when the info object's column is
    ''' null.
    ''' </summary>
    Public Overridable Property s_NumIsap_hsi() As String
        Get
            If MyBase.IsColumnNull("NumIsap_hsi") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumIsap_hsi, "NumIsap_hsi"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumIsap_hsi")
            Else
                Me.NumIsap_hsi = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' TearOff is created once per WhereClause, but each property on it builds and registers a
        ''' new condition on every read. Reading TearOff.Obra_hsi twice gives two Obra_hsi
        ''' conditions, and only the cached properties further down prevent that.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's class"

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Holds the owning WhereClause so each property can reach the entity's Query and
            ''' QuerySource through _clause._entity.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_hsi() As WhereParameter
                Get
                    ' Each condition starts with Operand.Equal and is bound to the Parameters
                    ' entry of the same column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_hsi, Parameters.Empresa_hsi, WhereParameter.Operand.Equal)
                    ' AddWhereParemeter receives the entity's QuerySource together with the
                    ' condition. The condition is registered before it is returned, so it counts
                    ' even if the caller never sets a value on it.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_hsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_hsi, Parameters.Obra_hsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_hsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_hsi, Parameters.Prod_hsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_hsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_hsi, Parameters.Contrato_hsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_hsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_hsi, Parameters.Item_hsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Comp_hsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Comp_hsi, Parameters.Comp_hsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ins_hsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Ins_hsi, Parameters.Ins_hsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Mes_hsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Mes_hsi, Parameters.Mes_hsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_hsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_hsi, Parameters.Num_hsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_hsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_hsi, Parameters.DataAlt_hsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorSiAnt_hsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorSiAnt_hsi, Parameters.ValorSiAnt_hsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorSiAtual_hsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorSiAtual_hsi, Parameters.ValorSiAtual_hsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_hsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_hsi, Parameters.UsrAlt_hsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_hsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_hsi, Parameters.Origem_hsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeServAnt_hsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeServAnt_hsi, Parameters.QtdeServAnt_hsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CoefAnt_hsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CoefAnt_hsi, Parameters.CoefAnt_hsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PrecoAnt_hsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoAnt_hsi, Parameters.PrecoAnt_hsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ProdEqAnt_hsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ProdEqAnt_hsi, Parameters.ProdEqAnt_hsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumIsap_hsi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumIsap_hsi, Parameters.NumIsap_hsi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once in the constructor and never replaced.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Cached, so reads through WhereClause add the condition to the query only once until
        ''' WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_hsi() As WhereParameter
            Get
                ' The first read goes through TearOff and stores the result. Later reads return
                ' that same object, so values set on it accumulate on one condition.
                If _Empresa_hsi_W Is Nothing Then
                    _Empresa_hsi_W = TearOff.Empresa_hsi
                End If
                Return _Empresa_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Obra_hsi_W. Only WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Obra_hsi() As WhereParameter
            Get
                If _Obra_hsi_W Is Nothing Then
                    _Obra_hsi_W = TearOff.Obra_hsi
                End If
                Return _Obra_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Prod_hsi_W. Only WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Prod_hsi() As WhereParameter
            Get
                If _Prod_hsi_W Is Nothing Then
                    _Prod_hsi_W = TearOff.Prod_hsi
                End If
                Return _Prod_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Contrato_hsi_W. Only WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Contrato_hsi() As WhereParameter
            Get
                If _Contrato_hsi_W Is Nothing Then
                    _Contrato_hsi_W = TearOff.Contrato_hsi
                End If
                Return _Contrato_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Item_hsi_W. Only WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Item_hsi() As WhereParameter
            Get
                If _Item_hsi_W Is Nothing Then
                    _Item_hsi_W = TearOff.Item_hsi
                End If
                Return _Item_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Comp_hsi_W. Only WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Comp_hsi() As WhereParameter
            Get
                If _Comp_hsi_W Is Nothing Then
                    _Comp_hsi_W = TearOff.Comp_hsi
                End If
                Return _Comp_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Ins_hsi_W. Only WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Ins_hsi() As WhereParameter
            Get
                If _Ins_hsi_W Is Nothing Then
                    _Ins_hsi_W = TearOff.Ins_hsi
                End If
                Return _Ins_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Mes_hsi_W. Only WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Mes_hsi() As WhereParameter
            Get
                If _Mes_hsi_W Is Nothing Then
                    _Mes_hsi_W = TearOff.Mes_hsi
                End If
                Return _Mes_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Num_hsi_W. Only WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Num_hsi() As WhereParameter
            Get
                If _Num_hsi_W Is Nothing Then
                    _Num_hsi_W = TearOff.Num_hsi
                End If
                Return _Num_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _DataAlt_hsi_W. Only WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property DataAlt_hsi() As WhereParameter
            Get
                If _DataAlt_hsi_W Is Nothing Then
                    _DataAlt_hsi_W = TearOff.DataAlt_hsi
                End If
                Return _DataAlt_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _ValorSiAnt_hsi_W. Only WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property ValorSiAnt_hsi() As WhereParameter
            Get
                If _ValorSiAnt_hsi_W Is Nothing Then
                    _ValorSiAnt_hsi_W = TearOff.ValorSiAnt_hsi
                End If
                Return _ValorSiAnt_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _ValorSiAtual_hsi_W. Only WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property ValorSiAtual_hsi() As WhereParameter
            Get
                If _ValorSiAtual_hsi_W Is Nothing Then
                    _ValorSiAtual_hsi_W = TearOff.ValorSiAtual_hsi
                End If
                Return _ValorSiAtual_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _UsrAlt_hsi_W. Only WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property UsrAlt_hsi() As WhereParameter
            Get
                If _UsrAlt_hsi_W Is Nothing Then
                    _UsrAlt_hsi_W = TearOff.UsrAlt_hsi
                End If
                Return _UsrAlt_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Origem_hsi_W. Only WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Origem_hsi() As WhereParameter
            Get
                If _Origem_hsi_W Is Nothing Then
                    _Origem_hsi_W = TearOff.Origem_hsi
                End If
                Return _Origem_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _QtdeServAnt_hsi_W. Only WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property QtdeServAnt_hsi() As WhereParameter
            Get
                If _QtdeServAnt_hsi_W Is Nothing Then
                    _QtdeServAnt_hsi_W = TearOff.QtdeServAnt_hsi
                End If
                Return _QtdeServAnt_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _CoefAnt_hsi_W. Only WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property CoefAnt_hsi() As WhereParameter
            Get
                If _CoefAnt_hsi_W Is Nothing Then
                    _CoefAnt_hsi_W = TearOff.CoefAnt_hsi
                End If
                Return _CoefAnt_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _PrecoAnt_hsi_W. Only WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property PrecoAnt_hsi() As WhereParameter
            Get
                If _PrecoAnt_hsi_W Is Nothing Then
                    _PrecoAnt_hsi_W = TearOff.PrecoAnt_hsi
                End If
                Return _PrecoAnt_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _ProdEqAnt_hsi_W. Only WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property ProdEqAnt_hsi() As WhereParameter
            Get
                If _ProdEqAnt_hsi_W Is Nothing Then
                    _ProdEqAnt_hsi_W = TearOff.ProdEqAnt_hsi
                End If
                Return _ProdEqAnt_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _NumIsap_hsi_W. Only WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property NumIsap_hsi() As WhereParameter
            Get
                If _NumIsap_hsi_W Is Nothing Then
                    _NumIsap_hsi_W = TearOff.NumIsap_hsi
                End If
                Return _NumIsap_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column, 19 in all. Nothing means no condition has been added through
        ''' the cached property since creation or since the last reset.
        ''' </summary>
        Private _Empresa_hsi_W As WhereParameter = Nothing
        Private _Obra_hsi_W As WhereParameter = Nothing
        Private _Prod_hsi_W As WhereParameter = Nothing
        Private _Contrato_hsi_W As WhereParameter = Nothing
        Private _Item_hsi_W As WhereParameter = Nothing
        Private _Comp_hsi_W As WhereParameter = Nothing
        Private _Ins_hsi_W As WhereParameter = Nothing
        Private _Mes_hsi_W As WhereParameter = Nothing
        Private _Num_hsi_W As WhereParameter = Nothing
        Private _DataAlt_hsi_W As WhereParameter = Nothing
        Private _ValorSiAnt_hsi_W As WhereParameter = Nothing
        Private _ValorSiAtual_hsi_W As WhereParameter = Nothing
        Private _UsrAlt_hsi_W As WhereParameter = Nothing
        Private _Origem_hsi_W As WhereParameter = Nothing
        Private _QtdeServAnt_hsi_W As WhereParameter = Nothing
        Private _CoefAnt_hsi_W As WhereParameter = Nothing
        Private _PrecoAnt_hsi_W As WhereParameter = Nothing
        Private _ProdEqAnt_hsi_W As WhereParameter = Nothing
        Private _NumIsap_hsi_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes the query's where list together, keeping the
        ''' two in step. The next read of a property adds a fresh condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Every slot is set back to Nothing, one line per column. A column added to the class
            ' needs its own line here, or its old condition would outlive the flush.
            _Empresa_hsi_W = Nothing
            _Obra_hsi_W = Nothing
            _Prod_hsi_W = Nothing
            _Contrato_hsi_W = Nothing
            _Item_hsi_W = Nothing
            _Comp_hsi_W = Nothing
            _Ins_hsi_W = Nothing
            _Mes_hsi_W = Nothing
            _Num_hsi_W = Nothing
            _DataAlt_hsi_W = Nothing
            _ValorSiAnt_hsi_W = Nothing
            _ValorSiAtual_hsi_W = Nothing
            _UsrAlt_hsi_W = Nothing
            _Origem_hsi_W = Nothing
            _QtdeServAnt_hsi_W = Nothing
            _CoefAnt_hsi_W = Nothing
            _PrecoAnt_hsi_W = Nothing
            _ProdEqAnt_hsi_W = Nothing
            _NumIsap_hsi_W = Nothing
            ' The flush runs on the same Query object the tear-offs add to, reached through
            ' _entity.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The owning entity, typed as BusinessEntity. The tear-offs reach its Query and
        ''' QuerySource through this field.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on first use and kept for the life of the entity, bound to this entity's query.
    ''' </summary>
    Public ReadOnly Property [Where]() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    <ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Created by the entity's Aggregate property with Me, so every aggregate parameter lands
        ''' on that entity's Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' As with the where tear-off, each read of a property on this object adds another
        ''' aggregate parameter. Only the cached properties below add one per column.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Same pattern as TearOffWhereParameter: each read adds a new AggregateParameter to the
        ''' query.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Holds the owning AggregateClause so each property can reach the entity's Query.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_hsi() As AggregateParameter
                Get
                    ' Unlike the where condition, this parameter takes no operand.
                    ' AddAggregateParameter below takes no table name either.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_hsi, Parameters.Empresa_hsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Built from ColumnNames.Obra_hsi and the VarChar 5 parameter.
            ''' </summary>
            Public ReadOnly Property Obra_hsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_hsi, Parameters.Obra_hsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Built from ColumnNames.Prod_hsi and the Int parameter.
            ''' </summary>
            Public ReadOnly Property Prod_hsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_hsi, Parameters.Prod_hsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Built from ColumnNames.Contrato_hsi and the Int parameter.
            ''' </summary>
            Public ReadOnly Property Contrato_hsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_hsi, Parameters.Contrato_hsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Built from ColumnNames.Item_hsi and the VarChar 50 parameter.
            ''' </summary>
            Public ReadOnly Property Item_hsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_hsi, Parameters.Item_hsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Built from ColumnNames.Comp_hsi and the VarChar 10 parameter.
            ''' </summary>
            Public ReadOnly Property Comp_hsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Comp_hsi, Parameters.Comp_hsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Built from ColumnNames.Ins_hsi and the VarChar 10 parameter.
            ''' </summary>
            Public ReadOnly Property Ins_hsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ins_hsi, Parameters.Ins_hsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Built from ColumnNames.Mes_hsi and the DateTime parameter.
            ''' </summary>
            Public ReadOnly Property Mes_hsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mes_hsi, Parameters.Mes_hsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Built from ColumnNames.Num_hsi and the Int parameter.
            ''' </summary>
            Public ReadOnly Property Num_hsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_hsi, Parameters.Num_hsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Built from ColumnNames.DataAlt_hsi and the DateTime parameter.
            ''' </summary>
            Public ReadOnly Property DataAlt_hsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_hsi, Parameters.DataAlt_hsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Built from ColumnNames.ValorSiAnt_hsi and the adDouble parameter.
            ''' </summary>
            Public ReadOnly Property ValorSiAnt_hsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorSiAnt_hsi, Parameters.ValorSiAnt_hsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Built from ColumnNames.ValorSiAtual_hsi and the adDouble parameter.
            ''' </summary>
            Public ReadOnly Property ValorSiAtual_hsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorSiAtual_hsi, Parameters.ValorSiAtual_hsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Built from ColumnNames.UsrAlt_hsi and the VarChar 8 parameter.
            ''' </summary>
            Public ReadOnly Property UsrAlt_hsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_hsi, Parameters.UsrAlt_hsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Built from ColumnNames.Origem_hsi and the TinyInt parameter.
            ''' </summary>
            Public ReadOnly Property Origem_hsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_hsi, Parameters.Origem_hsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Built from ColumnNames.QtdeServAnt_hsi and the adDouble parameter.
            ''' </summary>
            Public ReadOnly Property QtdeServAnt_hsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeServAnt_hsi, Parameters.QtdeServAnt_hsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Built from ColumnNames.CoefAnt_hsi and the adDouble parameter.
            ''' </summary>
            Public ReadOnly Property CoefAnt_hsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CoefAnt_hsi, Parameters.CoefAnt_hsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Built from ColumnNames.PrecoAnt_hsi and the adDouble parameter.
            ''' </summary>
            Public ReadOnly Property PrecoAnt_hsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoAnt_hsi, Parameters.PrecoAnt_hsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Built from ColumnNames.ProdEqAnt_hsi and the Int parameter.
            ''' </summary>
            Public ReadOnly Property ProdEqAnt_hsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProdEqAnt_hsi, Parameters.ProdEqAnt_hsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Built from ColumnNames.NumIsap_hsi and the Int parameter.
            ''' </summary>
            Public ReadOnly Property NumIsap_hsi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumIsap_hsi, Parameters.NumIsap_hsi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once in the constructor and never replaced.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached, so reads through AggregateClause add the parameter only once until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_hsi() As AggregateParameter
            Get
                ' The first read adds the parameter through TearOff and keeps it. Later reads
                ' return the same object until AggregateClauseReset.
                If _Empresa_hsi_W Is Nothing Then
                    _Empresa_hsi_W = TearOff.Empresa_hsi
                End If
                Return _Empresa_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Obra_hsi_W, held separately from the where cache of the same name.
        ''' </summary>
        Public ReadOnly Property Obra_hsi() As AggregateParameter
            Get
                If _Obra_hsi_W Is Nothing Then
                    _Obra_hsi_W = TearOff.Obra_hsi
                End If
                Return _Obra_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Prod_hsi_W. Only AggregateClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Prod_hsi() As AggregateParameter
            Get
                If _Prod_hsi_W Is Nothing Then
                    _Prod_hsi_W = TearOff.Prod_hsi
                End If
                Return _Prod_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Contrato_hsi_W. Only AggregateClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Contrato_hsi() As AggregateParameter
            Get
                If _Contrato_hsi_W Is Nothing Then
                    _Contrato_hsi_W = TearOff.Contrato_hsi
                End If
                Return _Contrato_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Item_hsi_W. Only AggregateClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Item_hsi() As AggregateParameter
            Get
                If _Item_hsi_W Is Nothing Then
                    _Item_hsi_W = TearOff.Item_hsi
                End If
                Return _Item_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Comp_hsi_W. Only AggregateClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Comp_hsi() As AggregateParameter
            Get
                If _Comp_hsi_W Is Nothing Then
                    _Comp_hsi_W = TearOff.Comp_hsi
                End If
                Return _Comp_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Ins_hsi_W. Only AggregateClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Ins_hsi() As AggregateParameter
            Get
                If _Ins_hsi_W Is Nothing Then
                    _Ins_hsi_W = TearOff.Ins_hsi
                End If
                Return _Ins_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Mes_hsi_W. Only AggregateClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Mes_hsi() As AggregateParameter
            Get
                If _Mes_hsi_W Is Nothing Then
                    _Mes_hsi_W = TearOff.Mes_hsi
                End If
                Return _Mes_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Num_hsi_W. Only AggregateClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Num_hsi() As AggregateParameter
            Get
                If _Num_hsi_W Is Nothing Then
                    _Num_hsi_W = TearOff.Num_hsi
                End If
                Return _Num_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _DataAlt_hsi_W. Only AggregateClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property DataAlt_hsi() As AggregateParameter
            Get
                If _DataAlt_hsi_W Is Nothing Then
                    _DataAlt_hsi_W = TearOff.DataAlt_hsi
                End If
                Return _DataAlt_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _ValorSiAnt_hsi_W. Only AggregateClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property ValorSiAnt_hsi() As AggregateParameter
            Get
                If _ValorSiAnt_hsi_W Is Nothing Then
                    _ValorSiAnt_hsi_W = TearOff.ValorSiAnt_hsi
                End If
                Return _ValorSiAnt_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _ValorSiAtual_hsi_W. Only AggregateClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property ValorSiAtual_hsi() As AggregateParameter
            Get
                If _ValorSiAtual_hsi_W Is Nothing Then
                    _ValorSiAtual_hsi_W = TearOff.ValorSiAtual_hsi
                End If
                Return _ValorSiAtual_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _UsrAlt_hsi_W. Only AggregateClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property UsrAlt_hsi() As AggregateParameter
            Get
                If _UsrAlt_hsi_W Is Nothing Then
                    _UsrAlt_hsi_W = TearOff.UsrAlt_hsi
                End If
                Return _UsrAlt_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Origem_hsi_W. Only AggregateClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Origem_hsi() As AggregateParameter
            Get
                If _Origem_hsi_W Is Nothing Then
                    _Origem_hsi_W = TearOff.Origem_hsi
                End If
                Return _Origem_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _QtdeServAnt_hsi_W. Only AggregateClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property QtdeServAnt_hsi() As AggregateParameter
            Get
                If _QtdeServAnt_hsi_W Is Nothing Then
                    _QtdeServAnt_hsi_W = TearOff.QtdeServAnt_hsi
                End If
                Return _QtdeServAnt_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _CoefAnt_hsi_W. Only AggregateClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property CoefAnt_hsi() As AggregateParameter
            Get
                If _CoefAnt_hsi_W Is Nothing Then
                    _CoefAnt_hsi_W = TearOff.CoefAnt_hsi
                End If
                Return _CoefAnt_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _PrecoAnt_hsi_W. Only AggregateClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property PrecoAnt_hsi() As AggregateParameter
            Get
                If _PrecoAnt_hsi_W Is Nothing Then
                    _PrecoAnt_hsi_W = TearOff.PrecoAnt_hsi
                End If
                Return _PrecoAnt_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _ProdEqAnt_hsi_W. Only AggregateClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property ProdEqAnt_hsi() As AggregateParameter
            Get
                If _ProdEqAnt_hsi_W Is Nothing Then
                    _ProdEqAnt_hsi_W = TearOff.ProdEqAnt_hsi
                End If
                Return _ProdEqAnt_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _NumIsap_hsi_W. Only AggregateClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property NumIsap_hsi() As AggregateParameter
            Get
                If _NumIsap_hsi_W Is Nothing Then
                    _NumIsap_hsi_W = TearOff.NumIsap_hsi
                End If
                Return _NumIsap_hsi_W
            End Get
        End Property

        ''' <summary>
        ''' These slots share names with the WhereClause fields but belong to a different class, so
        ''' the where and aggregate caches are reset independently.
        ''' </summary>
        Private _Empresa_hsi_W As AggregateParameter = Nothing
        Private _Obra_hsi_W As AggregateParameter = Nothing
        Private _Prod_hsi_W As AggregateParameter = Nothing
        Private _Contrato_hsi_W As AggregateParameter = Nothing
        Private _Item_hsi_W As AggregateParameter = Nothing
        Private _Comp_hsi_W As AggregateParameter = Nothing
        Private _Ins_hsi_W As AggregateParameter = Nothing
        Private _Mes_hsi_W As AggregateParameter = Nothing
        Private _Num_hsi_W As AggregateParameter = Nothing
        Private _DataAlt_hsi_W As AggregateParameter = Nothing
        Private _ValorSiAnt_hsi_W As AggregateParameter = Nothing
        Private _ValorSiAtual_hsi_W As AggregateParameter = Nothing
        Private _UsrAlt_hsi_W As AggregateParameter = Nothing
        Private _Origem_hsi_W As AggregateParameter = Nothing
        Private _QtdeServAnt_hsi_W As AggregateParameter = Nothing
        Private _CoefAnt_hsi_W As AggregateParameter = Nothing
        Private _PrecoAnt_hsi_W As AggregateParameter = Nothing
        Private _ProdEqAnt_hsi_W As AggregateParameter = Nothing
        Private _NumIsap_hsi_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cache and flushes the query's aggregate list together, so neither keeps
        ''' entries the other has dropped.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Each of the 19 slots is cleared by hand. A new column needs its own line here to be
            ' forgotten on reset.
            _Empresa_hsi_W = Nothing
            _Obra_hsi_W = Nothing
            _Prod_hsi_W = Nothing
            _Contrato_hsi_W = Nothing
            _Item_hsi_W = Nothing
            _Comp_hsi_W = Nothing
            _Ins_hsi_W = Nothing
            _Mes_hsi_W = Nothing
            _Num_hsi_W = Nothing
            _DataAlt_hsi_W = Nothing
            _ValorSiAnt_hsi_W = Nothing
            _ValorSiAtual_hsi_W = Nothing
            _UsrAlt_hsi_W = Nothing
            _Origem_hsi_W = Nothing
            _QtdeServAnt_hsi_W = Nothing
            _CoefAnt_hsi_W = Nothing
            _PrecoAnt_hsi_W = Nothing
            _ProdEqAnt_hsi_W = Nothing
            _NumIsap_hsi_W = Nothing
            ' The aggregate list is flushed on the same Query the tear-offs add to. Where
            ' conditions on that Query are not touched by this call.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created on first use and kept for the life of the entity, bound to this entity's query.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Created with Me on first read. Later reads return the same AggregateClause, so its
            ' cache persists across calls.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Commands"

    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' A fresh command is built on each call, and nothing from an earlier command is reused.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim columnList As New StringBuilder
        Dim valueList As New StringBuilder

        ' No declaration text is put in front of this INSERT, unlike the DELETE built below.
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' Each parameter adds one bracketed column name and one ?, so the two lists always hold
        ' the same count, 19 each.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            columnList.Append("[")
            ' The column name is the parameter name without "@", so each parameter name must equal
            ' its column name apart from that prefix.
            columnList.Append(param.Name.Replace("@", ""))
            columnList.Append("],")
            valueList.Append("?,")
        Next

        ' Placeholders are positional "?", so column order and value order both follow the order
        ' CreateParameters appends. The trailing comma of each list is cut by taking Length - 1
        ' characters. With two columns, "[Empresa_hsi],[Obra_hsi]," becomes
        ' "[Empresa_hsi],[Obra_hsi]" and "?,?," becomes "?,?". CreateParameters always appends 19
        ' parameters, so neither list is empty.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columnList.ToString(0, columnList.Length - 1), valueList.ToString(0, valueList.Length - 1))
        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        ' A text command carrying all 19 parameters, key columns included, so the base
        ' GetSQLUpdate sees both key and value columns.
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' The base class builds the UPDATE text from the full set of 19 parameters.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' The only command built from the key parameters alone. Both insert and update use the full
    ''' list from CreateParameters.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the nine key columns, in table order. They must be appended before the declaration
        ' text is built from cmd below.
        cmd.Parameters.Append(Parameters.Empresa_hsi)
        cmd.Parameters.Append(Parameters.Obra_hsi)
        cmd.Parameters.Append(Parameters.Prod_hsi)
        cmd.Parameters.Append(Parameters.Contrato_hsi)
        cmd.Parameters.Append(Parameters.Item_hsi)
        cmd.Parameters.Append(Parameters.Comp_hsi)
        cmd.Parameters.Append(Parameters.Ins_hsi)
        cmd.Parameters.Append(Parameters.Mes_hsi)
        cmd.Parameters.Append(Parameters.Num_hsi)

        ' The declaration text comes first and the DELETE follows it in the same command text.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' &= appends directly, so the DELETE text follows the declaration text with no separator
        ' added here. GetWherePrimaryKey supplies the condition.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Appends all 19 columns in table order. Insert and update both depend on this list, so a new
    ''' column belongs here and in the Parameters class.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' GetInsertCommand builds both its column list and its ? list from this sequence, so
        ' swapping two lines changes which column each value lands in.
        cmd.Parameters.Append(Parameters.Empresa_hsi)
        cmd.Parameters.Append(Parameters.Obra_hsi)
        cmd.Parameters.Append(Parameters.Prod_hsi)
        cmd.Parameters.Append(Parameters.Contrato_hsi)
        cmd.Parameters.Append(Parameters.Item_hsi)
        cmd.Parameters.Append(Parameters.Comp_hsi)
        cmd.Parameters.Append(Parameters.Ins_hsi)
        cmd.Parameters.Append(Parameters.Mes_hsi)
        cmd.Parameters.Append(Parameters.Num_hsi)
        ' The ten parameters from here on are not key columns. They appear in insert and update
        ' but never in delete.
        cmd.Parameters.Append(Parameters.DataAlt_hsi)
        cmd.Parameters.Append(Parameters.ValorSiAnt_hsi)
        cmd.Parameters.Append(Parameters.ValorSiAtual_hsi)
        cmd.Parameters.Append(Parameters.UsrAlt_hsi)
        cmd.Parameters.Append(Parameters.Origem_hsi)
        cmd.Parameters.Append(Parameters.QtdeServAnt_hsi)
        cmd.Parameters.Append(Parameters.CoefAnt_hsi)
        cmd.Parameters.Append(Parameters.PrecoAnt_hsi)
        cmd.Parameters.Append(Parameters.ProdEqAnt_hsi)
        cmd.Parameters.Append(Parameters.NumIsap_hsi)
    End Sub

    ''' <summary>
    ''' Alphabetical order, the same as the key arguments of LoadByPrimaryKey and Delete. This is
    ''' not the table order used when appending parameters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The same nine columns that GetDeleteCommand appends and LoadByPrimaryKey fills, listed
        ' in a different order.
        Return New String() {"Comp_hsi", "Contrato_hsi", "Empresa_hsi", "Ins_hsi", "Item_hsi", "Mes_hsi", "Num_hsi", "Obra_hsi", "Prod_hsi"}
    End Function

#End Region

    ''' <summary>
    ''' Positions the cursor by stepping forward from the first row, so each call costs up to
    ''' RowCount steps. An Index of 0 or below stays on the first row. Index 2 on five rows makes
    ''' two MoveNext calls and lands on the third row. An Index equal to or past RowCount makes
    ''' RowCount - 1 calls, which steps to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' This branch is tested first, so with RowCount 0 every Index of 0 or more lands here.
        ' Only a negative Index with no rows reaches the Rewind-only branch.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' The upper bound is RowCount - 2. With five rows the loop runs i = 0 to 3, four
            ' MoveNext calls from the first row to the fifth. With one row or none the bound is
            ' below 0 and no step is made.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' The bound is Index - 1, which gives exactly Index steps. Index 1 moves once, from
            ' the first row to the second.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

#Region "JoinClause Class"

    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Wraps an existing JoinParameter. JoinsProxy builds a new wrapper on every lookup, and
        ''' this wrapper's TearOff works on that same JoinParameter.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built once per JoinClause around the same JoinParameter, so conditions it adds land in
        ''' the shared JoinConditions dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are stored on the JoinParameter, not on this wrapper, so they remain when
        ''' JoinsProxy hands out a new JoinClause.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears the result columns on the JoinParameter. Join conditions and the _J cache are
        ''' left as they are.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the join conditions only. Result columns added through AddResultColumn stay.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' JoinConditions.Clear empties the shared dictionary. Clearing the _J fields as well
            ' keeps this instance from returning conditions that are no longer in it.
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_hsi_J = Nothing
            Me._Obra_hsi_J = Nothing
            Me._Prod_hsi_J = Nothing
            Me._Contrato_hsi_J = Nothing
            Me._Item_hsi_J = Nothing
            Me._Comp_hsi_J = Nothing
            Me._Ins_hsi_J = Nothing
            Me._Mes_hsi_J = Nothing
            Me._Num_hsi_J = Nothing
            Me._DataAlt_hsi_J = Nothing
            Me._ValorSiAnt_hsi_J = Nothing
            Me._ValorSiAtual_hsi_J = Nothing
            Me._UsrAlt_hsi_J = Nothing
            Me._Origem_hsi_J = Nothing
            Me._QtdeServAnt_hsi_J = Nothing
            Me._CoefAnt_hsi_J = Nothing
            Me._PrecoAnt_hsi_J = Nothing
            Me._ProdEqAnt_hsi_J = Nothing
            Me._NumIsap_hsi_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim joinCondition As JoinCondition

            Dim joinConditionKey As String
            ' With FromJoinClause Nothing and a parameter named "@Obra_hsi", the key is
            ' "Obra_hsi", the same key the tear-off uses. With a FromJoinClause whose JoinedAlias
            ' is "H", the key is "[H].[Obra_hsi]", a separate entry.
            If FromJoinClause Is Nothing Then
                joinConditionKey = ColumnParameter.Name.Replace("@", "")
            Else
                joinConditionKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' An existing condition is returned unchanged, so Operand takes effect only the first
            ' time a key is added.
            If Me._joinparameter.JoinConditions.ContainsKey(joinConditionKey) Then
                joinCondition = Me._joinparameter.JoinConditions(joinConditionKey)
            Else
                ' A new condition gets an empty third argument, False and two Nothing values. The
                ' tear-off version instead passes the table name as the last argument.
                joinCondition = New JoinCondition(joinConditionKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joinCondition)
            End If

            ' Whether found or new, the returned object is the one held in JoinConditions, so
            ' changes to it affect the join.
            Return joinCondition
        End Function

        ''' <summary>
        ''' Cached on this JoinClause instance only. JoinsProxy returns a new JoinClause on every
        ''' lookup, so the shared JoinConditions dictionary is what keeps each column's condition
        ''' unique.
        ''' </summary>
        Public ReadOnly Property Empresa_hsi() As JoinCondition
            Get
                ' The first read goes through TearOff and keeps the condition on this instance
                ' until ClearJoinConditions.
                If _Empresa_hsi_J Is Nothing Then
                    _Empresa_hsi_J = TearOff.Empresa_hsi
                End If
                Return _Empresa_hsi_J
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Obra_hsi_J, keyed in the dictionary as "Obra_hsi".
        ''' </summary>
        Public ReadOnly Property Obra_hsi() As JoinCondition
            Get
                If _Obra_hsi_J Is Nothing Then
                    _Obra_hsi_J = TearOff.Obra_hsi
                End If
                Return _Obra_hsi_J
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Prod_hsi_J, keyed in the dictionary as "Prod_hsi".
        ''' </summary>
        Public ReadOnly Property Prod_hsi() As JoinCondition
            Get
                If _Prod_hsi_J Is Nothing Then
                    _Prod_hsi_J = TearOff.Prod_hsi
                End If
                Return _Prod_hsi_J
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Contrato_hsi_J, keyed as "Contrato_hsi".
        ''' </summary>
        Public ReadOnly Property Contrato_hsi() As JoinCondition
            Get
                If _Contrato_hsi_J Is Nothing Then
                    _Contrato_hsi_J = TearOff.Contrato_hsi
                End If
                Return _Contrato_hsi_J
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Item_hsi_J, keyed as "Item_hsi".
        ''' </summary>
        Public ReadOnly Property Item_hsi() As JoinCondition
            Get
                If _Item_hsi_J Is Nothing Then
                    _Item_hsi_J = TearOff.Item_hsi
                End If
                Return _Item_hsi_J
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Comp_hsi_J, keyed as "Comp_hsi".
        ''' </summary>
        Public ReadOnly Property Comp_hsi() As JoinCondition
            Get
                If _Comp_hsi_J Is Nothing Then
                    _Comp_hsi_J = TearOff.Comp_hsi
                End If
                Return _Comp_hsi_J
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Ins_hsi_J, keyed as "Ins_hsi".
        ''' </summary>
        Public ReadOnly Property Ins_hsi() As JoinCondition
            Get
                If _Ins_hsi_J Is Nothing Then
                    _Ins_hsi_J = TearOff.Ins_hsi
                End If
                Return _Ins_hsi_J
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Mes_hsi_J, keyed as "Mes_hsi".
        ''' </summary>
        Public ReadOnly Property Mes_hsi() As JoinCondition
            Get
                If _Mes_hsi_J Is Nothing Then
                    _Mes_hsi_J = TearOff.Mes_hsi
                End If
                Return _Mes_hsi_J
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Num_hsi_J, keyed as "Num_hsi".
        ''' </summary>
        Public ReadOnly Property Num_hsi() As JoinCondition
            Get
                If _Num_hsi_J Is Nothing Then
                    _Num_hsi_J = TearOff.Num_hsi
                End If
                Return _Num_hsi_J
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _DataAlt_hsi_J, keyed as "DataAlt_hsi".
        ''' </summary>
        Public ReadOnly Property DataAlt_hsi() As JoinCondition
            Get
                If _DataAlt_hsi_J Is Nothing Then
                    _DataAlt_hsi_J = TearOff.DataAlt_hsi
                End If
                Return _DataAlt_hsi_J
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _ValorSiAnt_hsi_J, keyed as "ValorSiAnt_hsi".
        ''' </summary>
        Public ReadOnly Property ValorSiAnt_hsi() As JoinCondition
            Get
                If _ValorSiAnt_hsi_J Is Nothing Then
                    _ValorSiAnt_hsi_J = TearOff.ValorSiAnt_hsi
                End If
                Return _ValorSiAnt_hsi_J
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _ValorSiAtual_hsi_J, keyed as "ValorSiAtual_hsi".
        ''' </summary>
        Public ReadOnly Property ValorSiAtual_hsi() As JoinCondition
            Get
                If _ValorSiAtual_hsi_J Is Nothing Then
                    _ValorSiAtual_hsi_J = TearOff.ValorSiAtual_hsi
                End If
                Return _ValorSiAtual_hsi_J
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _UsrAlt_hsi_J, keyed as "UsrAlt_hsi".
        ''' </summary>
        Public ReadOnly Property UsrAlt_hsi() As JoinCondition
            Get
                If _UsrAlt_hsi_J Is Nothing Then
                    _UsrAlt_hsi_J = TearOff.UsrAlt_hsi
                End If
                Return _UsrAlt_hsi_J
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _Origem_hsi_J, keyed as "Origem_hsi".
        ''' </summary>
        Public ReadOnly Property Origem_hsi() As JoinCondition
            Get
                If _Origem_hsi_J Is Nothing Then
                    _Origem_hsi_J = TearOff.Origem_hsi
                End If
                Return _Origem_hsi_J
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _QtdeServAnt_hsi_J, keyed as "QtdeServAnt_hsi".
        ''' </summary>
        Public ReadOnly Property QtdeServAnt_hsi() As JoinCondition
            Get
                If _QtdeServAnt_hsi_J Is Nothing Then
                    _QtdeServAnt_hsi_J = TearOff.QtdeServAnt_hsi
                End If
                Return _QtdeServAnt_hsi_J
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _CoefAnt_hsi_J, keyed as "CoefAnt_hsi".
        ''' </summary>
        Public ReadOnly Property CoefAnt_hsi() As JoinCondition
            Get
                If _CoefAnt_hsi_J Is Nothing Then
                    _CoefAnt_hsi_J = TearOff.CoefAnt_hsi
                End If
                Return _CoefAnt_hsi_J
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _PrecoAnt_hsi_J, keyed as "PrecoAnt_hsi".
        ''' </summary>
        Public ReadOnly Property PrecoAnt_hsi() As JoinCondition
            Get
                If _PrecoAnt_hsi_J Is Nothing Then
                    _PrecoAnt_hsi_J = TearOff.PrecoAnt_hsi
                End If
                Return _PrecoAnt_hsi_J
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _ProdEqAnt_hsi_J, keyed as "ProdEqAnt_hsi".
        ''' </summary>
        Public ReadOnly Property ProdEqAnt_hsi() As JoinCondition
            Get
                If _ProdEqAnt_hsi_J Is Nothing Then
                    _ProdEqAnt_hsi_J = TearOff.ProdEqAnt_hsi
                End If
                Return _ProdEqAnt_hsi_J
            End Get
        End Property

        ''' <summary>
        ''' The cache slot is _NumIsap_hsi_J, keyed as "NumIsap_hsi".
        ''' </summary>
        Public ReadOnly Property NumIsap_hsi() As JoinCondition
            Get
                If _NumIsap_hsi_J Is Nothing Then
                    _NumIsap_hsi_J = TearOff.NumIsap_hsi
                End If
                Return _NumIsap_hsi_J
            End Get
        End Property

        ''' <summary>
        ''' Each property finds or adds the condition for its column in the join's JoinConditions,
        ''' so repeated reads never add a second entry for the same column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Holds the JoinParameter itself, not the JoinClause, so these properties work on the
            ''' dictionary directly.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_hsi() As JoinCondition
                Get
                    ' Keyed by the bare column name, the same key AddJoinCondition builds when
                    ' FromJoinClause is Nothing. Both routes therefore share one entry per column.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_hsi) Then
                        Return Me._clause.JoinConditions(ColumnNames.Empresa_hsi)
                    Else
                        ' A new condition starts with Operand.Equal and carries the table name as
                        ' its last argument. It is added before being returned, so the next lookup
                        ' finds it.
                        Dim joinCondition As JoinCondition = New JoinCondition(ColumnNames.Empresa_hsi, Parameters.Empresa_hsi, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAlteracaoSI")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Looks up or adds the "Obra_hsi" entry with the VarChar 5 parameter.
            ''' </summary>
            Public ReadOnly Property Obra_hsi() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_hsi) Then
                        Return Me._clause.JoinConditions(ColumnNames.Obra_hsi)
                    Else
                        Dim joinCondition As JoinCondition = New JoinCondition(ColumnNames.Obra_hsi, Parameters.Obra_hsi, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAlteracaoSI")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Looks up or adds the "Prod_hsi" entry with the Int parameter.
            ''' </summary>
            Public ReadOnly Property Prod_hsi() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Prod_hsi) Then
                        Return Me._clause.JoinConditions(ColumnNames.Prod_hsi)
                    Else
                        Dim joinCondition As JoinCondition = New JoinCondition(ColumnNames.Prod_hsi, Parameters.Prod_hsi, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAlteracaoSI")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Looks up or adds the "Contrato_hsi" entry with the Int parameter.
            ''' </summary>
            Public ReadOnly Property Contrato_hsi() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_hsi) Then
                        Return Me._clause.JoinConditions(ColumnNames.Contrato_hsi)
                    Else
                        Dim joinCondition As JoinCondition = New JoinCondition(ColumnNames.Contrato_hsi, Parameters.Contrato_hsi, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAlteracaoSI")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Looks up or adds the "Item_hsi" entry with the VarChar 50 parameter.
            ''' </summary>
            Public ReadOnly Property Item_hsi() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_hsi) Then
                        Return Me._clause.JoinConditions(ColumnNames.Item_hsi)
                    Else
                        Dim joinCondition As JoinCondition = New JoinCondition(ColumnNames.Item_hsi, Parameters.Item_hsi, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAlteracaoSI")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Looks up or adds the "Comp_hsi" entry with the VarChar 10 parameter.
            ''' </summary>
            Public ReadOnly Property Comp_hsi() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Comp_hsi) Then
                        Return Me._clause.JoinConditions(ColumnNames.Comp_hsi)
                    Else
                        Dim joinCondition As JoinCondition = New JoinCondition(ColumnNames.Comp_hsi, Parameters.Comp_hsi, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAlteracaoSI")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Looks up or adds the "Ins_hsi" entry with the VarChar 10 parameter.
            ''' </summary>
            Public ReadOnly Property Ins_hsi() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ins_hsi) Then
                        Return Me._clause.JoinConditions(ColumnNames.Ins_hsi)
                    Else
                        Dim joinCondition As JoinCondition = New JoinCondition(ColumnNames.Ins_hsi, Parameters.Ins_hsi, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAlteracaoSI")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Looks up or adds the "Mes_hsi" entry with the DateTime parameter.
            ''' </summary>
            Public ReadOnly Property Mes_hsi() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Mes_hsi) Then
                        Return Me._clause.JoinConditions(ColumnNames.Mes_hsi)
                    Else
                        Dim joinCondition As JoinCondition = New JoinCondition(ColumnNames.Mes_hsi, Parameters.Mes_hsi, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAlteracaoSI")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Looks up or adds the "Num_hsi" entry with the Int parameter.
            ''' </summary>
            Public ReadOnly Property Num_hsi() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_hsi) Then
                        Return Me._clause.JoinConditions(ColumnNames.Num_hsi)
                    Else
                        Dim joinCondition As JoinCondition = New JoinCondition(ColumnNames.Num_hsi, Parameters.Num_hsi, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAlteracaoSI")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Looks up or adds the "DataAlt_hsi" entry with the DateTime parameter.
            ''' </summary>
            Public ReadOnly Property DataAlt_hsi() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_hsi) Then
                        Return Me._clause.JoinConditions(ColumnNames.DataAlt_hsi)
                    Else
                        Dim joinCondition As JoinCondition = New JoinCondition(ColumnNames.DataAlt_hsi, Parameters.DataAlt_hsi, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAlteracaoSI")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Looks up or adds the "ValorSiAnt_hsi" entry with the adDouble parameter.
            ''' </summary>
            Public ReadOnly Property ValorSiAnt_hsi() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorSiAnt_hsi) Then
                        Return Me._clause.JoinConditions(ColumnNames.ValorSiAnt_hsi)
                    Else
                        Dim joinCondition As JoinCondition = New JoinCondition(ColumnNames.ValorSiAnt_hsi, Parameters.ValorSiAnt_hsi, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAlteracaoSI")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Looks up or adds the "ValorSiAtual_hsi" entry with the adDouble parameter.
            ''' </summary>
            Public ReadOnly Property ValorSiAtual_hsi() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorSiAtual_hsi) Then
                        Return Me._clause.JoinConditions(ColumnNames.ValorSiAtual_hsi)
                    Else
                        Dim joinCondition As JoinCondition = New JoinCondition(ColumnNames.ValorSiAtual_hsi, Parameters.ValorSiAtual_hsi, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAlteracaoSI")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Looks up or adds the "UsrAlt_hsi" entry with the VarChar 8 parameter.
            ''' </summary>
            Public ReadOnly Property UsrAlt_hsi() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_hsi) Then
                        Return Me._clause.JoinConditions(ColumnNames.UsrAlt_hsi)
                    Else
                        Dim joinCondition As JoinCondition = New JoinCondition(ColumnNames.UsrAlt_hsi, Parameters.UsrAlt_hsi, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAlteracaoSI")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Looks up or adds the "Origem_hsi" entry with the TinyInt parameter.
            ''' </summary>
            Public ReadOnly Property Origem_hsi() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Origem_hsi) Then
                        Return Me._clause.JoinConditions(ColumnNames.Origem_hsi)
                    Else
                        Dim joinCondition As JoinCondition = New JoinCondition(ColumnNames.Origem_hsi, Parameters.Origem_hsi, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAlteracaoSI")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Looks up or adds the "QtdeServAnt_hsi" entry with the adDouble parameter.
            ''' </summary>
            Public ReadOnly Property QtdeServAnt_hsi() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.QtdeServAnt_hsi) Then
                        Return Me._clause.JoinConditions(ColumnNames.QtdeServAnt_hsi)
                    Else
                        Dim joinCondition As JoinCondition = New JoinCondition(ColumnNames.QtdeServAnt_hsi, Parameters.QtdeServAnt_hsi, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAlteracaoSI")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Looks up or adds the "CoefAnt_hsi" entry with the adDouble parameter.
            ''' </summary>
            Public ReadOnly Property CoefAnt_hsi() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CoefAnt_hsi) Then
                        Return Me._clause.JoinConditions(ColumnNames.CoefAnt_hsi)
                    Else
                        Dim joinCondition As JoinCondition = New JoinCondition(ColumnNames.CoefAnt_hsi, Parameters.CoefAnt_hsi, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAlteracaoSI")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Looks up or adds the "PrecoAnt_hsi" entry with the adDouble parameter.
            ''' </summary>
            Public ReadOnly Property PrecoAnt_hsi() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PrecoAnt_hsi) Then
                        Return Me._clause.JoinConditions(ColumnNames.PrecoAnt_hsi)
                    Else
                        Dim joinCondition As JoinCondition = New JoinCondition(ColumnNames.PrecoAnt_hsi, Parameters.PrecoAnt_hsi, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAlteracaoSI")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Looks up or adds the "ProdEqAnt_hsi" entry with the Int parameter.
            ''' </summary>
            Public ReadOnly Property ProdEqAnt_hsi() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ProdEqAnt_hsi) Then
                        Return Me._clause.JoinConditions(ColumnNames.ProdEqAnt_hsi)
                    Else
                        Dim joinCondition As JoinCondition = New JoinCondition(ColumnNames.ProdEqAnt_hsi, Parameters.ProdEqAnt_hsi, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAlteracaoSI")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Looks up or adds the "NumIsap_hsi" entry with the Int parameter.
            ''' </summary>
            Public ReadOnly Property NumIsap_hsi() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumIsap_hsi) Then
                        Return Me._clause.JoinConditions(ColumnNames.NumIsap_hsi)
                    Else
                        Dim joinCondition As JoinCondition = New JoinCondition(ColumnNames.NumIsap_hsi, Parameters.NumIsap_hsi, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAlteracaoSI")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    End If
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Per-instance cache, one slot per column. ClearJoinConditions empties all 19 together
        ''' with the dictionary.
        ''' </summary>
        Private _Empresa_hsi_J As JoinCondition = Nothing
        Private _Obra_hsi_J As JoinCondition = Nothing
        Private _Prod_hsi_J As JoinCondition = Nothing
        Private _Contrato_hsi_J As JoinCondition = Nothing
        Private _Item_hsi_J As JoinCondition = Nothing
        Private _Comp_hsi_J As JoinCondition = Nothing
        Private _Ins_hsi_J As JoinCondition = Nothing
        Private _Mes_hsi_J As JoinCondition = Nothing
        Private _Num_hsi_J As JoinCondition = Nothing
        Private _DataAlt_hsi_J As JoinCondition = Nothing
        Private _ValorSiAnt_hsi_J As JoinCondition = Nothing
        Private _ValorSiAtual_hsi_J As JoinCondition = Nothing
        Private _UsrAlt_hsi_J As JoinCondition = Nothing
        Private _Origem_hsi_J As JoinCondition = Nothing
        Private _QtdeServAnt_hsi_J As JoinCondition = Nothing
        Private _CoefAnt_hsi_J As JoinCondition = Nothing
        Private _PrecoAnt_hsi_J As JoinCondition = Nothing
        Private _ProdEqAnt_hsi_J As JoinCondition = Nothing
        Private _NumIsap_hsi_J As JoinCondition = Nothing

        ''' <summary>
        ''' The shared join state. Every JoinClause built around it, and its tear-off, reads and
        ''' writes the same dictionary.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' A new JoinClause wraps the stored join on every lookup. An unknown alias gives Nothing
        ''' rather than an exception.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains and Item come from ListJoinsParameter. The alias is looked up once to
                ' test and again to fetch.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' This class is used to represent a join with a database relationship 
    ''' in a dynamic query
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is created and passed to Query.SetJoins only once, on first access. Later
            ' calls return the same proxy.
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                ' The CType only widens the reference to the base list type. _joins and the list
                ' given to SetJoins are the same object, so joins added through either reference
                ' go into one list.
                MyBase.Query.SetJoins(CType(_joins, ListJoinsParameter))
            End If

            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
#End Region

#Region "Validation and Maintenance"

    ''' <summary>
    ''' The single check shared by AddNew, Insert and Alter. It runs only the not-null check.
    ''' </summary>
    Private Sub ValidaDados(ByVal objHistoricoAlteracaoSIInfo As HistoricoAlteracaoSIInfo)
        Try
            ' ValidaDadosNotNull is the only check performed, and its exception reaches the caller
            ' through the rethrow below.
            ValidaDadosNotNull(objHistoricoAlteracaoSIInfo)
        Catch ex As Exception
            ' A bare Throw rethrows the same exception and keeps its original stack trace. The
            ' same holds for every Catch/Throw pair in this class.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Comp_hsi As String, ByVal Contrato_hsi As Integer, ByVal Empresa_hsi As Short, ByVal Ins_hsi As String, ByVal Item_hsi As String, ByVal Mes_hsi As DateTime, ByVal Num_hsi As Integer, ByVal Obra_hsi As String, ByVal Prod_hsi As Integer)
    End Sub

    ''' <summary>
    ''' Checks every required field before throwing, so the caller gets the whole list at once. The
    ''' list is comma separated with a trailing comma, e.g. "Obra_hsi,Mes_hsi,". A string counts as
    ''' absent only when it is Nothing; an empty string passes. Numeric columns are not checked,
    ''' including the key parts Empresa_hsi, Prod_hsi, Contrato_hsi and Num_hsi, so zero passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objHistoricoAlteracaoSIInfo As HistoricoAlteracaoSIInfo)
        ' Names are collected in check order: Obra_hsi, Item_hsi, Comp_hsi, Ins_hsi, Mes_hsi,
        ' DataAlt_hsi, UsrAlt_hsi. An info object with only Item_hsi and UsrAlt_hsi unset yields
        ' "Item_hsi,UsrAlt_hsi,".
        Dim campos As String = ""
        Try
            ' The test uses Is Nothing, not =, so an empty string is not caught. VB's = would
            ' treat "" and Nothing as equal.
            If objHistoricoAlteracaoSIInfo.Obra_hsi Is Nothing Then
                campos &= "Obra_hsi,"
            End If
            If objHistoricoAlteracaoSIInfo.Item_hsi Is Nothing Then
                campos &= "Item_hsi,"
            End If
            If objHistoricoAlteracaoSIInfo.Comp_hsi Is Nothing Then
                campos &= "Comp_hsi,"
            End If
            If objHistoricoAlteracaoSIInfo.Ins_hsi Is Nothing Then
                campos &= "Ins_hsi,"
            End If
            ' A date counts as unset only when it equals exactly the value CDate gives for this
            ' literal. Any other value passes.
            If objHistoricoAlteracaoSIInfo.Mes_hsi = CDate("#12:00:00 AM#") Then
                campos &= "Mes_hsi,"
            End If
            ' The same exact-value test as for Mes_hsi, applied to the non-key date.
            If objHistoricoAlteracaoSIInfo.DataAlt_hsi = CDate("#12:00:00 AM#") Then
                campos &= "DataAlt_hsi,"
            End If
            ' The last check, so when it fails UsrAlt_hsi is always the final name in the list.
            If objHistoricoAlteracaoSIInfo.UsrAlt_hsi Is Nothing Then
                campos &= "UsrAlt_hsi,"
            End If
            ' Thrown once, after all checks, with the collected names as the second argument and
            ' an empty first argument.
            If campos <> "" Then
                Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies an info object into the loaded rows. If rows are loaded and one already has the same
    ''' nine key values, that row is overwritten instead of a new one being added, so a duplicate
    ''' key never gives two in-memory rows. With no rows loaded, a new row is always added without a
    ''' lookup.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objHistoricoAlteracaoSIInfo As HistoricoAlteracaoSIInfo)
        Try
            ' Validation runs before any row is added or positioned, so an info object that fails
            ' the check leaves the loaded rows unchanged.
            ValidaDados(objHistoricoAlteracaoSIInfo)
            ' The key lookup is skipped on an empty set because RowCount 0 leaves nothing to
            ' match.
            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey receives the whole info object and moves the cursor as part of
                ' the lookup.
                MyBase.FindByPrimaryKey(objHistoricoAlteracaoSIInfo)
                ' EOF after FindByPrimaryKey means no row matched. Otherwise the cursor sits on
                ' the match, and the assignments below overwrite it.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' A new row is added only on a miss. On a hit the assignments below run on the
                    ' found row, including its key columns, which are rewritten with the same
                    ' values.
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Key columns are written first, in table order. Each assignment goes through a typed
            ' setter, so it lands on the row the cursor is on, whether found or new.
            Empresa_hsi = objHistoricoAlteracaoSIInfo.Empresa_hsi
            Obra_hsi = objHistoricoAlteracaoSIInfo.Obra_hsi
            Prod_hsi = objHistoricoAlteracaoSIInfo.Prod_hsi
            Contrato_hsi = objHistoricoAlteracaoSIInfo.Contrato_hsi
            Item_hsi = objHistoricoAlteracaoSIInfo.Item_hsi
            Comp_hsi = objHistoricoAlteracaoSIInfo.Comp_hsi
            Ins_hsi = objHistoricoAlteracaoSIInfo.Ins_hsi
            Mes_hsi = objHistoricoAlteracaoSIInfo.Mes_hsi
            Num_hsi = objHistoricoAlteracaoSIInfo.Num_hsi
            DataAlt_hsi = objHistoricoAlteracaoSIInfo.DataAlt_hsi
            ValorSiAnt_hsi = objHistoricoAlteracaoSIInfo.ValorSiAnt_hsi
            ValorSiAtual_hsi = objHistoricoAlteracaoSIInfo.ValorSiAtual_hsi
            UsrAlt_hsi = objHistoricoAlteracaoSIInfo.UsrAlt_hsi
            Origem_hsi = objHistoricoAlteracaoSIInfo.Origem_hsi
            QtdeServAnt_hsi = objHistoricoAlteracaoSIInfo.QtdeServAnt_hsi
            CoefAnt_hsi = objHistoricoAlteracaoSIInfo.CoefAnt_hsi
            PrecoAnt_hsi = objHistoricoAlteracaoSIInfo.PrecoAnt_hsi
            ProdEqAnt_hsi = objHistoricoAlteracaoSIInfo.ProdEqAnt_hsi
            ' NumIsap_hsi is the only column whose null state is checked and carried over. Every
            ' other column is assigned through its typed property.
            If objHistoricoAlteracaoSIInfo.IsColumnNull(objHistoricoAlteracaoSIInfo.ColumnNames().NumIsap_hsi) Then
                ' On a hit, a null NumIsap_hsi in the info object replaces the found row's value
                ' with null rather than leaving it as it was.
                MyBase.SetColumnNull(objHistoricoAlteracaoSIInfo.ColumnNames().NumIsap_hsi)
            Else
                NumIsap_hsi = objHistoricoAlteracaoSIInfo.NumIsap_hsi
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' A failing check stops the call before the info object reaches the base Insert.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objHistoricoAlteracaoSIInfo As HistoricoAlteracaoSIInfo)
        Try
            ValidaDados(objHistoricoAlteracaoSIInfo)
            ' MyBase.Insert receives the same info object. This overload adds nothing beyond the
            ' check.
            MyBase.Insert(objHistoricoAlteracaoSIInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' A failing check stops the call before the info object reaches the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objHistoricoAlteracaoSIInfo As HistoricoAlteracaoSIInfo)
        Try
            ValidaDados(objHistoricoAlteracaoSIInfo)
            ' MyBase.Alter receives the same info object, after the same single check as Insert.
            MyBase.Alter(objHistoricoAlteracaoSIInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The key values are taken in alphabetical column order, the same order as
    ''' GetPrimaryKeyFields. A key-only info object is built and the info overload does the work, so
    ''' ValidaDELETE runs twice on this path.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Comp_hsi As String, ByVal Contrato_hsi As Integer, ByVal Empresa_hsi As Short, ByVal Ins_hsi As String, ByVal Item_hsi As String, ByVal Mes_hsi As DateTime, ByVal Num_hsi As Integer, ByVal Obra_hsi As String, ByVal Prod_hsi As Integer)
        Try
            ValidaDELETE(Comp_hsi, Contrato_hsi, Empresa_hsi, Ins_hsi, Item_hsi, Mes_hsi, Num_hsi, Obra_hsi, Prod_hsi)
            ' Only the nine key properties are set. ValidaDados is not run on this path, so the
            ' unset date and string fields are never checked.
            Dim objInfo As New HistoricoAlteracaoSIInfo
            objInfo.Empresa_hsi = Empresa_hsi
            objInfo.Obra_hsi = Obra_hsi
            objInfo.Prod_hsi = Prod_hsi
            objInfo.Contrato_hsi = Contrato_hsi
            objInfo.Item_hsi = Item_hsi
            objInfo.Comp_hsi = Comp_hsi
            objInfo.Ins_hsi = Ins_hsi
            objInfo.Mes_hsi = Mes_hsi
            objInfo.Num_hsi = Num_hsi
            ' Overload resolution picks the info overload, not this one, because the single
            ' argument is an info object.
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by key through MyBase.Delete, then drops the same row from the loaded rows if it is
    ''' there. Only the nine key fields of the argument are read.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objHistoricoAlteracaoSIInfo As HistoricoAlteracaoSIInfo)
        Dim entity As New HistoricoAlteracaoSI
        Try
            ValidaDELETE(objHistoricoAlteracaoSIInfo.Comp_hsi, objHistoricoAlteracaoSIInfo.Contrato_hsi, objHistoricoAlteracaoSIInfo.Empresa_hsi, objHistoricoAlteracaoSIInfo.Ins_hsi, objHistoricoAlteracaoSIInfo.Item_hsi, objHistoricoAlteracaoSIInfo.Mes_hsi, objHistoricoAlteracaoSIInfo.Num_hsi, objHistoricoAlteracaoSIInfo.Obra_hsi, objHistoricoAlteracaoSIInfo.Prod_hsi)
            ' The base Delete runs first. An exception from it leaves through the rethrow before
            ' the loaded rows are touched.
            MyBase.Delete(objHistoricoAlteracaoSIInfo)
            ' With nothing loaded there is no in-memory row to drop, so the local removal is
            ' skipped.
            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor, so position and filter are saved here and
                ' restored after. The caller's view stays where it was, apart from the removed
                ' row.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh info object carrying only the nine key values is enough for
                ' FindByPrimaryKey.
                Dim objInfo As New HistoricoAlteracaoSIInfo
                objInfo.Empresa_hsi = objHistoricoAlteracaoSIInfo.Empresa_hsi
                objInfo.Obra_hsi = objHistoricoAlteracaoSIInfo.Obra_hsi
                objInfo.Prod_hsi = objHistoricoAlteracaoSIInfo.Prod_hsi
                objInfo.Contrato_hsi = objHistoricoAlteracaoSIInfo.Contrato_hsi
                objInfo.Item_hsi = objHistoricoAlteracaoSIInfo.Item_hsi
                objInfo.Comp_hsi = objHistoricoAlteracaoSIInfo.Comp_hsi
                objInfo.Ins_hsi = objHistoricoAlteracaoSIInfo.Ins_hsi
                objInfo.Mes_hsi = objHistoricoAlteracaoSIInfo.Mes_hsi
                objInfo.Num_hsi = objHistoricoAlteracaoSIInfo.Num_hsi
                ' The search uses the copy that carries only the key values.
                MyBase.FindByPrimaryKey(objInfo)
                ' EOF means the row was not among the loaded ones, and there is nothing to remove
                ' locally.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' Both the delete and the accept use adAffectCurrent, so other rows and their
                    ' pending changes are left as they are.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Restored on every path through this block, whether or not a row was removed.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Always returns a new info object. It is filled only when the view has a current row, that is
    ''' unless EOF or BOF is set; otherwise it yields an info object with every field at its default.
    ''' </summary>
    Public Function GetInfoData() As HistoricoAlteracaoSIInfo
        Dim objInfo As New HistoricoAlteracaoSIInfo
        ' Both flags are tested because an empty set, or a cursor moved past either end, leaves no
        ' current row. After Item on a set with at least one row, the cursor is always on a row.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            objInfo.Empresa_hsi = Empresa_hsi
            objInfo.Obra_hsi = Obra_hsi
            objInfo.Prod_hsi = Prod_hsi
            objInfo.Contrato_hsi = Contrato_hsi
            objInfo.Item_hsi = Item_hsi
            objInfo.Comp_hsi = Comp_hsi
            objInfo.Ins_hsi = Ins_hsi
            objInfo.Mes_hsi = Mes_hsi
            objInfo.Num_hsi = Num_hsi
            objInfo.DataAlt_hsi = DataAlt_hsi
            objInfo.ValorSiAnt_hsi = ValorSiAnt_hsi
            objInfo.ValorSiAtual_hsi = ValorSiAtual_hsi
            objInfo.UsrAlt_hsi = UsrAlt_hsi
            objInfo.Origem_hsi = Origem_hsi
            objInfo.QtdeServAnt_hsi = QtdeServAnt_hsi
            objInfo.CoefAnt_hsi = CoefAnt_hsi
            objInfo.PrecoAnt_hsi = PrecoAnt_hsi
            objInfo.ProdEqAnt_hsi = ProdEqAnt_hsi
            ' When NumIsap_hsi is null, the info object's NumIsap_hsi is not assigned.
            If Not MyBase.IsColumnNull("NumIsap_hsi") Then
                objInfo.NumIsap_hsi = NumIsap_hsi
            End If
        End If
        ' The return value alone does not show whether a row was copied or the defaults were left.
        Return objInfo
    End Function

#End Region

#Region "Parameters"

    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Evaluated on every access; nothing is cached here. Types follow the typed properties:
        ''' SmallInt pairs with Short, TinyInt with Byte, Int with Integer, DateTime with DateTime.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_hsi As UAUADODB.Parameter
            Get
                ' The "@" prefix is what GetInsertCommand and AddJoinCondition strip to recover
                ' the column name, so it must stay on every name here.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_hsi", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_hsi As UAUADODB.Parameter
            Get
                ' The VarChar sizes in this class are 5, 50, 10, 10 and 8 for Obra_hsi, Item_hsi,
                ' Comp_hsi, Ins_hsi and UsrAlt_hsi.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_hsi", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Prod_hsi As UAUADODB.Parameter
            Get
                ' Int, matching the Integer accessors of Prod_hsi.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Prod_hsi", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_hsi As UAUADODB.Parameter
            Get
                ' Int, matching the Integer accessors of Contrato_hsi.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Contrato_hsi", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Item_hsi As UAUADODB.Parameter
            Get
                ' VarChar of size 50, the widest text parameter in the class.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Item_hsi", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Comp_hsi As UAUADODB.Parameter
            Get
                ' VarChar of size 10.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Comp_hsi", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Ins_hsi As UAUADODB.Parameter
            Get
                ' VarChar of size 10, the same as Comp_hsi.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Ins_hsi", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Mes_hsi As UAUADODB.Parameter
            Get
                ' DateTime with size 0, like every non-text parameter built from an SqlDbType
                ' here.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Mes_hsi", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_hsi As UAUADODB.Parameter
            Get
                ' Int, the last key parameter in table order.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_hsi", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_hsi As UAUADODB.Parameter
            Get
                ' DateTime, for the first non-key column.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_hsi", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorSiAnt_hsi As UAUADODB.Parameter
            Get
                ' Built from DataTypeEnum.adDouble with the arguments 18 and 6, the same shape
                ' used for all five Double columns.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorSiAnt_hsi", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorSiAtual_hsi As UAUADODB.Parameter
            Get
                ' The same adDouble shape as ValorSiAnt_hsi.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorSiAtual_hsi", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_hsi As UAUADODB.Parameter
            Get
                ' VarChar of size 8.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_hsi", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Origem_hsi As UAUADODB.Parameter
            Get
                ' TinyInt, matching the Byte accessors.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Origem_hsi", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeServAnt_hsi As UAUADODB.Parameter
            Get
                ' The adDouble shape, as for the other Double columns.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeServAnt_hsi", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CoefAnt_hsi As UAUADODB.Parameter
            Get
                ' The adDouble shape, as for the other Double columns.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CoefAnt_hsi", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PrecoAnt_hsi As UAUADODB.Parameter
            Get
                ' The adDouble shape, as for the other Double columns.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PrecoAnt_hsi", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ProdEqAnt_hsi As UAUADODB.Parameter
            Get
                ' Int, matching the Integer accessors.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ProdEqAnt_hsi", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumIsap_hsi As UAUADODB.Parameter
            Get
                ' Int. This column's null state is carried over separately in AddNew(info) and
                ' GetInfoData.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumIsap_hsi", SqlDbType.Int, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' COM-visible counterpart of ColumnNames. That class is hidden from COM, so COM callers read
    ''' the same names through these properties.
    ''' </summary>
    <ComClass()> _
    Public Class HistoricoAlteracaoSIColumnNames

        ''' <summary>
        ''' ComClass requires a public parameterless constructor. MyBase.New here calls Object's
        ''' constructor.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Returns the same text as ColumnNames.Empresa_hsi. The two must be changed together.
        ''' </summary>
        Public ReadOnly Property Empresa_hsi As String
            Get
                Return "Empresa_hsi"
            End Get
        End Property

        Public ReadOnly Property Obra_hsi As String
            Get
                Return "Obra_hsi"
            End Get
        End Property

        Public ReadOnly Property Prod_hsi As String
            Get
                Return "Prod_hsi"
            End Get
        End Property

        Public ReadOnly Property Contrato_hsi As String
            Get
                Return "Contrato_hsi"
            End Get
        End Property

        Public ReadOnly Property Item_hsi As String
            Get
                Return "Item_hsi"
            End Get
        End Property

        Public ReadOnly Property Comp_hsi As String
            Get
                Return "Comp_hsi"
            End Get
        End Property

        Public ReadOnly Property Ins_hsi As String
            Get
                Return "Ins_hsi"
            End Get
        End Property

        Public ReadOnly Property Mes_hsi As String
            Get
                Return "Mes_hsi"
            End Get
        End Property

        Public ReadOnly Property Num_hsi As String
            Get
                Return "Num_hsi"
            End Get
        End Property

        Public ReadOnly Property DataAlt_hsi As String
            Get
                Return "DataAlt_hsi"
            End Get
        End Property

        Public ReadOnly Property ValorSiAnt_hsi As String
            Get
                Return "ValorSiAnt_hsi"
            End Get
        End Property

        Public ReadOnly Property ValorSiAtual_hsi As String
            Get
                Return "ValorSiAtual_hsi"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_hsi As String
            Get
                Return "UsrAlt_hsi"
            End Get
        End Property

        Public ReadOnly Property Origem_hsi As String
            Get
                Return "Origem_hsi"
            End Get
        End Property

        Public ReadOnly Property QtdeServAnt_hsi As String
            Get
                Return "QtdeServAnt_hsi"
            End Get
        End Property

        Public ReadOnly Property CoefAnt_hsi As String
            Get
                Return "CoefAnt_hsi"
            End Get
        End Property

        Public ReadOnly Property PrecoAnt_hsi As String
            Get
                Return "PrecoAnt_hsi"
            End Get
        End Property

        Public ReadOnly Property ProdEqAnt_hsi As String
            Get
                Return "ProdEqAnt_hsi"
            End Get
        End Property

        ''' <summary>
        ''' The same text as ColumnNames.NumIsap_hsi and as the literal used in GetInfoData's null
        ''' test.
        ''' </summary>
        Public ReadOnly Property NumIsap_hsi As String
            Get
                Return "NumIsap_hsi"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants are the keys for where, aggregate and join parameters. Each must equal its
    ''' column name exactly.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' A Const is inlined where it is used, so the tear-offs and join keys compile this text in
        ''' directly.
        ''' </summary>
        Public Const Empresa_hsi As String = "Empresa_hsi"
        Public Const Obra_hsi As String = "Obra_hsi"
        Public Const Prod_hsi As String = "Prod_hsi"
        Public Const Contrato_hsi As String = "Contrato_hsi"
        Public Const Item_hsi As String = "Item_hsi"
        Public Const Comp_hsi As String = "Comp_hsi"
        Public Const Ins_hsi As String = "Ins_hsi"
        ''' <summary>
        ''' Mes_hsi and DataAlt_hsi are the two DateTime columns.
        ''' </summary>
        Public Const Mes_hsi As String = "Mes_hsi"
        Public Const Num_hsi As String = "Num_hsi"
        Public Const DataAlt_hsi As String = "DataAlt_hsi"
        Public Const ValorSiAnt_hsi As String = "ValorSiAnt_hsi"
        Public Const ValorSiAtual_hsi As String = "ValorSiAtual_hsi"
        Public Const UsrAlt_hsi As String = "UsrAlt_hsi"
        Public Const Origem_hsi As String = "Origem_hsi"
        Public Const QtdeServAnt_hsi As String = "QtdeServAnt_hsi"
        Public Const CoefAnt_hsi As String = "CoefAnt_hsi"
        Public Const PrecoAnt_hsi As String = "PrecoAnt_hsi"
        Public Const ProdEqAnt_hsi As String = "ProdEqAnt_hsi"
        Public Const NumIsap_hsi As String = "NumIsap_hsi"

    End Class
#End Region

#Region "Fields"

    ''' <summary>
    ''' Holds one Field per column. The getters and setters only store and return it.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Each field starts as Nothing and changes only when its property setter runs.
        ''' </summary>
        Private _Empresa_hsi As UAUADODB.Field
        Private _Obra_hsi As UAUADODB.Field
        Private _Prod_hsi As UAUADODB.Field
        Private _Contrato_hsi As UAUADODB.Field
        Private _Item_hsi As UAUADODB.Field
        Private _Comp_hsi As UAUADODB.Field
        Private _Ins_hsi As UAUADODB.Field
        Private _Mes_hsi As UAUADODB.Field
        Private _Num_hsi As UAUADODB.Field
        Private _DataAlt_hsi As UAUADODB.Field
        Private _ValorSiAnt_hsi As UAUADODB.Field
        Private _ValorSiAtual_hsi As UAUADODB.Field
        Private _UsrAlt_hsi As UAUADODB.Field
        Private _Origem_hsi As UAUADODB.Field
        Private _QtdeServAnt_hsi As UAUADODB.Field
        Private _CoefAnt_hsi As UAUADODB.Field
        Private _PrecoAnt_hsi As UAUADODB.Field
        Private _ProdEqAnt_hsi As UAUADODB.Field
        Private _NumIsap_hsi As UAUADODB.Field

        ''' <summary>
        ''' A plain store-and-return property. The typed accessors pass the result to GetField along
        ''' with the column name.
        ''' </summary>
        Public Property Empresa_hsi() As UAUADODB.Field
            Get
                Return _Empresa_hsi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Empresa_hsi = Value
            End Set
        End Property

        Public Property Obra_hsi() As UAUADODB.Field
            Get
                Return _Obra_hsi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Obra_hsi = Value
            End Set
        End Property

        Public Property Prod_hsi() As UAUADODB.Field
            Get
                Return _Prod_hsi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Prod_hsi = Value
            End Set
        End Property

        Public Property Contrato_hsi() As UAUADODB.Field
            Get
                Return _Contrato_hsi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Contrato_hsi = Value
            End Set
        End Property

        Public Property Item_hsi() As UAUADODB.Field
            Get
                Return _Item_hsi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Item_hsi = Value
            End Set
        End Property

        Public Property Comp_hsi() As UAUADODB.Field
            Get
                Return _Comp_hsi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Comp_hsi = Value
            End Set
        End Property

        Public Property Ins_hsi() As UAUADODB.Field
            Get
                Return _Ins_hsi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Ins_hsi = Value
            End Set
        End Property

        Public Property Mes_hsi() As UAUADODB.Field
            Get
                Return _Mes_hsi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Mes_hsi = Value
            End Set
        End Property

        Public Property Num_hsi() As UAUADODB.Field
            Get
                Return _Num_hsi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Num_hsi = Value
            End Set
        End Property

        Public Property DataAlt_hsi() As UAUADODB.Field
            Get
                Return _DataAlt_hsi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataAlt_hsi = Value
            End Set
        End Property

        Public Property ValorSiAnt_hsi() As UAUADODB.Field
            Get
                Return _ValorSiAnt_hsi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorSiAnt_hsi = Value
            End Set
        End Property

        Public Property ValorSiAtual_hsi() As UAUADODB.Field
            Get
                Return _ValorSiAtual_hsi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorSiAtual_hsi = Value
            End Set
        End Property

        Public Property UsrAlt_hsi() As UAUADODB.Field
            Get
                Return _UsrAlt_hsi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrAlt_hsi = Value
            End Set
        End Property

        Public Property Origem_hsi() As UAUADODB.Field
            Get
                Return _Origem_hsi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Origem_hsi = Value
            End Set
        End Property

        Public Property QtdeServAnt_hsi() As UAUADODB.Field
            Get
                Return _QtdeServAnt_hsi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _QtdeServAnt_hsi = Value
            End Set
        End Property

        Public Property CoefAnt_hsi() As UAUADODB.Field
            Get
                Return _CoefAnt_hsi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CoefAnt_hsi = Value
            End Set
        End Property

        Public Property PrecoAnt_hsi() As UAUADODB.Field
            Get
                Return _PrecoAnt_hsi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _PrecoAnt_hsi = Value
            End Set
        End Property

        Public Property ProdEqAnt_hsi() As UAUADODB.Field
            Get
                Return _ProdEqAnt_hsi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ProdEqAnt_hsi = Value
            End Set
        End Property

        Public Property NumIsap_hsi() As UAUADODB.Field
            Get
                Return _NumIsap_hsi
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumIsap_hsi = Value
            End Set
        End Property

    End Class
#End Region

End Class
