' Maps the CustasProprietarioDivisao table, keyed by five columns, onto a row-cursor entity. Typed
' properties and s_ string properties read and write the current row of whatever LoadAll or
' LoadByPrimaryKey loaded through the base class's LoadFromSql. Nested Where, Aggregate and Join
' builders add conditions to the entity's Query: each has a cached property that registers once
' until its reset, and a TearOff property that registers on every read. Insert, update and delete
' commands are built from the Parameters factory, and CreateParameters fixes the one order of 25
' parameters that the insert's ? markers bind to. Info objects come in through AddNew, Insert and
' Alter, which all pass ValidaDados first, and go out through GetInfoData. Delete removes a row
' from the database and then from the loaded rows.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Base data-access entity for the CustasProprietarioDivisao table, keyed by Empresa_cpd,
''' Prod_cpd, NumPer_cpd, CodPes_cpd and Num_cpd together.
''' </summary>
Public MustInherit Class _CustasProprietarioDivisao
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource holds the table name used by every query, command and filter built in this
    ''' class.
    ''' </summary>
    Public Sub New() 
        ' Setting the name in the constructor puts it in place before LoadAll, LoadByPrimaryKey,
        ' the Where filters or the insert and delete builders can run on the instance. Each of
        ' them reads QuerySource directly at the moment it builds its text or registers a
        ' condition.
        Me.QuerySource = "CustasProprietarioDivisao"
    End Sub

    ''' <summary>
    ''' Forwards to the base AddNew and adds nothing. The Info overload further down calls
    ''' MyBase.AddNew directly, not this override, so code added here would not run when a row is
    ''' staged from an Info.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no filter. The parameter list passed is Nothing, not
    ''' an empty list.
    ''' </summary>
    Public Function LoadAll() As Boolean
         Dim listaParametros As ListDictionary = Nothing
         ' The statement is 'SELECT * FROM CustasProprietarioDivisao' with the name left
         ' unbracketed, unlike the '[...]' form used by LoadByPrimaryKey and the command builders.
         ' adCmdText marks it as a plain text command, and the Boolean from LoadFromSql is
         ' returned unchanged.
         Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row whose five key columns match the arguments and returns LoadFromSql's
    ''' result. The arguments follow the CodPes_cpd, Empresa_cpd, NumPer_cpd, Num_cpd, Prod_cpd
    ''' order of GetPrimaryKeyFields.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodPes_cpd As Integer, ByVal Empresa_cpd As Int16, ByVal NumPer_cpd As Integer, ByVal Num_cpd As Integer, ByVal Prod_cpd As Integer) As Boolean

        ' ListDictionary keeps its entries in insertion order, so the declaration text built from
        ' it lists the keys in the order in which they are added below, not in the order of the
        ' method's arguments.
        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim wheres As String = ""

        ' Values are paired with their parameter objects in the order Empresa_cpd, Prod_cpd,
        ' NumPer_cpd, CodPes_cpd, Num_cpd, the same order in which GetDeleteCommand appends
        ' them.
        listaParametros.Add(_CustasProprietarioDivisao.Parameters.Empresa_cpd, Empresa_cpd)
        ' Each value keeps its declared type on the way in: Empresa_cpd above goes in as Int16,
        ' and this one and the other three go in as Integer, matching the SmallInt and Int types
        ' of their parameters.
        listaParametros.Add(_CustasProprietarioDivisao.Parameters.Prod_cpd, Prod_cpd)
        listaParametros.Add(_CustasProprietarioDivisao.Parameters.NumPer_cpd, NumPer_cpd)
        ' CodPes_cpd arrives as the first argument but is added fourth. The dictionary order, not
        ' the argument order, decides where its declaration lands among the five.
        listaParametros.Add(_CustasProprietarioDivisao.Parameters.CodPes_cpd, CodPes_cpd)
        listaParametros.Add(_CustasProprietarioDivisao.Parameters.Num_cpd, Num_cpd)

        ' The statement starts with the declarations generated from the list, and the SELECT
        ' is appended after them, so this line has to come first.
        Dim Sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

        ' wheres is still empty at this point, so this line ends with the WHERE keyword; the
        ' key predicate is appended in the LoadFromSql call.
        Sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wheres
        ' The predicate comes from the base class; this entity declares its key columns in
        ' GetPrimaryKeyFields.
        wheres = MyBase.GetWherePrimaryKey()

        ' Sql holds the declarations followed by 'SELECT * FROM [CustasProprietarioDivisao] WHERE
        ' ', and the base key predicate is joined straight after the trailing space. The same
        ' listaParametros goes along, so the values bound are the five added above, and
        ' LoadFromSql's Boolean is passed back as is.
        Return MyBase.LoadFromSql(Sql + wheres, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' A Static local in an instance method has per-instance storage in VB, so each entity
    ''' builds its own column-names object on the first call and reuses it afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As CustasProprietarioDivisaoColumnNames
        ' A Static local with no initializer starts as Nothing, and the test below depends on that
        ' to build the column-names object only once per entity.
        Static colunasCOM As CustasProprietarioDivisaoColumnNames
        If colunasCOM Is Nothing Then
            colunasCOM = New CustasProprietarioDivisaoColumnNames()
        End If
        Return colunasCOM
    End Function

    #Region "Properties"
    ''' <summary>
    ''' One of the five key columns. A null column is not reported by this getter; check
    ''' IsColumnNull, or read s_Empresa_cpd, which returns an empty string for null.
    ''' </summary>
    Public Overridable Property Empresa_cpd() As Short
        Get
            ' Empresa_cpd is the only key column held as Short. Its parameter is
            ' SqlDbType.SmallInt, and LoadByPrimaryKey and Delete take it as Int16, the same
            ' 16-bit type, so no narrowing happens between them.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_cpd, "Empresa_cpd"))
        End Get
        Set(ByVal Value As Short)
            ' The value goes through SetShort into the current row. Because the argument is
            ' already a Short, a number outside that range is rejected by the caller's conversion
            ' before it can reach this setter.
            MyBase.SetShort(MyBase.GetField(fields.Empresa_cpd, "Empresa_cpd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' One of the five key columns.
    ''' </summary>
    Public Overridable Property Prod_cpd() As Integer
        Get
            ' Prod_cpd is the second key parameter appended by CreateParameters, LoadByPrimaryKey
            ' and GetDeleteCommand. It is the last name in GetPrimaryKeyFields and the last
            ' argument of LoadByPrimaryKey and Delete.
            Return MyBase.GetInteger(MyBase.GetField(fields.Prod_cpd, "Prod_cpd"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Prod_cpd, "Prod_cpd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' One of the five key columns.
    ''' </summary>
    Public Overridable Property NumPer_cpd() As Integer
        Get
            ' NumPer_cpd is third both in the parameter order and in GetPrimaryKeyFields. It is
            ' the only key column whose position is the same in the two orders.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPer_cpd, "NumPer_cpd"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumPer_cpd, "NumPer_cpd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' One of the five key columns.
    ''' </summary>
    Public Overridable Property CodPes_cpd() As Integer
        Get
            ' CodPes_cpd is the fourth parameter appended, but the first name in
            ' GetPrimaryKeyFields and the first argument of LoadByPrimaryKey, Delete and
            ' ValidaDELETE.
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_cpd, "CodPes_cpd"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodPes_cpd, "CodPes_cpd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' One of the five key columns.
    ''' </summary>
    Public Overridable Property Num_cpd() As Integer
        Get
            ' Num_cpd is the fifth and last parameter of the key block in CreateParameters and the
            ' fourth name in GetPrimaryKeyFields. The non-key columns therefore start at the sixth
            ' ? placeholder of the insert.
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_cpd, "Num_cpd"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_cpd, "Num_cpd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This column and those through PossuiDiaRepasse_cpd, plus CapRepasse_cpd, PorcTaxaAdm_cpd
    ''' and ValImposto_cpd, are always copied as values by AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property PorcProprietario_cpd() As Double
        Get
            ' This column is read as a Double. Its parameter uses the adDouble overload with 18
            ' and 6, and it is the sixth parameter in CreateParameters, so it binds to the sixth ?
            ' of the insert.
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcProprietario_cpd, "PorcProprietario_cpd"))
        End Get
        Set(ByVal Value As Double)
            ' The Double is stored through SetDouble with no rounding in this class. Whatever the
            ' 18 and 6 in its parameter definition do is left to the parameter, not to this
            ' setter.
            MyBase.SetDouble(MyBase.GetField(fields.PorcProprietario_cpd, "PorcProprietario_cpd"), Value)
        End Set
    End Property

    Public Overridable Property ValCustas_cpd() As Double
        Get
            ' ValCustas_cpd is the seventh parameter in CreateParameters. Like the other double
            ' columns, the Where builders compare it with Operand.Equal against a Double value.
            Return MyBase.GetDouble(MyBase.GetField(fields.ValCustas_cpd, "ValCustas_cpd"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValCustas_cpd, "ValCustas_cpd"), Value)
        End Set
    End Property

    Public Overridable Property ValTxAdm_cpd() As Double
        Get
            ' ValTxAdm_cpd is the eighth parameter appended. It belongs to the group that AddNew
            ' and GetInfoData copy without a null test.
            Return MyBase.GetDouble(MyBase.GetField(fields.ValTxAdm_cpd, "ValTxAdm_cpd"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValTxAdm_cpd, "ValTxAdm_cpd"), Value)
        End Set
    End Property

    Public Overridable Property ValCPMF_cpd() As Double
        Get
            ' ValCPMF_cpd is the ninth parameter and the last of the four double columns that sit
            ' between the key block and Status_cpd.
            Return MyBase.GetDouble(MyBase.GetField(fields.ValCPMF_cpd, "ValCPMF_cpd"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValCPMF_cpd, "ValCPMF_cpd"), Value)
        End Set
    End Property

    Public Overridable Property Status_cpd() As Byte
        Get
            ' Status_cpd is a Byte column whose parameter is SqlDbType.TinyInt with size 0. It is
            ' the tenth parameter in CreateParameters.
            Return MyBase.GetByte(MyBase.GetField(fields.Status_cpd, "Status_cpd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Status_cpd, "Status_cpd"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_cpd() As String
        Get
            ' UsrCad_cpd is one of the four values ValidaDadosNotNull requires. Its parameter is
            ' VarChar with size 8, and it is the eleventh parameter appended.
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_cpd, "UsrCad_cpd"))
        End Get
        Set(ByVal Value As String)
            ' The text is handed to SetString as given. The size of 8 in the parameter definition
            ' is not checked in this setter, so a longer value reaches the row unchanged.
            MyBase.SetString(MyBase.GetField(fields.UsrCad_cpd, "UsrCad_cpd"), Value)
        End Set
    End Property

    Public Overridable Property DataCad_cpd() As DateTime
        Get
            ' DataCad_cpd is the twelfth parameter. ValidaDadosNotNull rejects an Info whose value
            ' equals the converted date constant, so an Info that passes always carries some other
            ' date here.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_cpd, "DataCad_cpd"))
        End Get
        Set(ByVal Value As DateTime)
            ' GetInfoData copies this column back without a null test, so a date written here
            ' comes out in the Info exactly as stored.
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_cpd, "DataCad_cpd"), Value)
        End Set
    End Property

    Public Overridable Property DataRepasse_cpd() As DateTime
        Get
            ' DataRepasse_cpd is the thirteenth parameter and faces the same required-date check
            ' as DataCad_cpd in ValidaDadosNotNull.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataRepasse_cpd, "DataRepasse_cpd"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataRepasse_cpd, "DataRepasse_cpd"), Value)
        End Set
    End Property

    Public Overridable Property PossuiDiaRepasse_cpd() As Byte
        Get
            ' PossuiDiaRepasse_cpd is a Byte column with a TinyInt parameter, the fourteenth
            ' appended. It is the last column of the run that AddNew copies without a null test
            ' before the optional columns begin.
            Return MyBase.GetByte(MyBase.GetField(fields.PossuiDiaRepasse_cpd, "PossuiDiaRepasse_cpd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.PossuiDiaRepasse_cpd, "PossuiDiaRepasse_cpd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' HistLancRec_cpd, Complemento_cpd, TipoLanc_cpd, EmpresaBanco_cpd, NumeroBanco_cpd,
    ''' ContaBanco_cpd, NumCpda_cpd and CapTxAdm_cpd are the columns whose nulls AddNew and
    ''' GetInfoData test for and carry through.
    ''' </summary>
    Public Overridable Property HistLancRec_cpd() As String
        Get
            ' HistLancRec_cpd is the fifteenth parameter, VarChar 500. GetInfoData calls this
            ' getter only after IsColumnNull("HistLancRec_cpd") has returned False.
            Return MyBase.GetString(MyBase.GetField(fields.HistLancRec_cpd, "HistLancRec_cpd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.HistLancRec_cpd, "HistLancRec_cpd"), Value)
        End Set
    End Property

    Public Overridable Property CapRepasse_cpd() As String
        Get
            ' CapRepasse_cpd is the sixteenth parameter, VarChar 30. Although it is a string, it
            ' is required: ValidaDadosNotNull rejects an Info where it is Nothing, so AddNew and
            ' GetInfoData copy it with no null test.
            Return MyBase.GetString(MyBase.GetField(fields.CapRepasse_cpd, "CapRepasse_cpd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CapRepasse_cpd, "CapRepasse_cpd"), Value)
        End Set
    End Property

    Public Overridable Property Complemento_cpd() As String
        Get
            ' Complemento_cpd is the seventeenth parameter, and at VarChar 1100 it has the largest
            ' size in this class. AddNew and GetInfoData carry its null through instead of copying
            ' a value.
            Return MyBase.GetString(MyBase.GetField(fields.Complemento_cpd, "Complemento_cpd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Complemento_cpd, "Complemento_cpd"), Value)
        End Set
    End Property

    Public Overridable Property PorcTaxaAdm_cpd() As Double
        Get
            ' PorcTaxaAdm_cpd is the eighteenth parameter. It is a double column that sits among
            ' the optional ones, yet it is copied as a value by both AddNew and GetInfoData.
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcTaxaAdm_cpd, "PorcTaxaAdm_cpd"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcTaxaAdm_cpd, "PorcTaxaAdm_cpd"), Value)
        End Set
    End Property

    Public Overridable Property TipoLanc_cpd() As Byte
        Get
            ' TipoLanc_cpd is the nineteenth parameter, a Byte with a TinyInt parameter. It is the
            ' one Byte column whose null AddNew and GetInfoData test for.
            Return MyBase.GetByte(MyBase.GetField(fields.TipoLanc_cpd, "TipoLanc_cpd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoLanc_cpd, "TipoLanc_cpd"), Value)
        End Set
    End Property

    Public Overridable Property ValImposto_cpd() As Double
        Get
            ' ValImposto_cpd is the twentieth parameter. Its definition differs from the other
            ' double columns only in the last argument of CriaADODBAParameter.
            Return MyBase.GetDouble(MyBase.GetField(fields.ValImposto_cpd, "ValImposto_cpd"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValImposto_cpd, "ValImposto_cpd"), Value)
        End Set
    End Property

    Public Overridable Property EmpresaBanco_cpd() As Short
        Get
            ' EmpresaBanco_cpd is the twenty-first parameter. It is a Short with SmallInt like the
            ' Empresa_cpd key, but unlike the key its null is carried through by AddNew.
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaBanco_cpd, "EmpresaBanco_cpd"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaBanco_cpd, "EmpresaBanco_cpd"), Value)
        End Set
    End Property

    Public Overridable Property NumeroBanco_cpd() As Short
        Get
            ' NumeroBanco_cpd is the twenty-second parameter, a Short with SmallInt, read by
            ' GetInfoData only when IsColumnNull reports a value.
            Return MyBase.GetShort(MyBase.GetField(fields.NumeroBanco_cpd, "NumeroBanco_cpd"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumeroBanco_cpd, "NumeroBanco_cpd"), Value)
        End Set
    End Property

    Public Overridable Property ContaBanco_cpd() As String
        Get
            ' ContaBanco_cpd is the twenty-third parameter, VarChar 20. As with UsrCad_cpd, the
            ' length is set only on the parameter and is not checked by this property.
            Return MyBase.GetString(MyBase.GetField(fields.ContaBanco_cpd, "ContaBanco_cpd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ContaBanco_cpd, "ContaBanco_cpd"), Value)
        End Set
    End Property

    Public Overridable Property NumCpda_cpd() As Integer
        Get
            ' NumCpda_cpd is the twenty-fourth parameter, an Integer with SqlDbType.Int. It is the
            ' only optional Integer column.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCpda_cpd, "NumCpda_cpd"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCpda_cpd, "NumCpda_cpd"), Value)
        End Set
    End Property

    Public Overridable Property CapTxAdm_cpd() As String
        Get
            ' CapTxAdm_cpd is the twenty-fifth and last parameter, VarChar 30, so its ? closes the
            ' VALUES list of the insert and its name closes the column list.
            Return MyBase.GetString(MyBase.GetField(fields.CapTxAdm_cpd, "CapTxAdm_cpd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CapTxAdm_cpd, "CapTxAdm_cpd"), Value)
        End Set
    End Property
    #End Region

    #Region "String Properties"
    ''' <summary>
    ''' Gives a string view of the column. A null column reads as an empty string, and an empty
    ''' string writes null, so a null survives a read-then-write round trip.
    ''' </summary>
    Public Overridable Property s_Empresa_cpd() As String
        Get
            ' The null test runs first, so GetShortAsString only ever sees a column that holds a
            ' value.
            If MyBase.IsColumnNull("Empresa_cpd") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_cpd, "Empresa_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB compares a Nothing string as equal to String.Empty, so assigning Nothing also
            ' writes null. Any other text is converted by SetShortAsString and stored through
            ' the typed setter.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Empresa_cpd")
            Else
                ' The text becomes a Short through SetShortAsString and is then stored through the
                ' Overridable Empresa_cpd property. An override of that property in a derived
                ' class therefore also handles writes made here.
                Me.Empresa_cpd = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Prod_cpd() As String
        Get
            ' IsColumnNull receives the literal 'Prod_cpd', which has to stay spelled the same as
            ' ColumnNames.Prod_cpd for the null test to find the column.
            If MyBase.IsColumnNull("Prod_cpd") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Prod_cpd, "Prod_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Prod_cpd")
            Else
                ' SetIntegerAsString turns the text into the Integer that the Prod_cpd property
                ' then stores. A key column of the current row can be changed from text this way.
                Me.Prod_cpd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumPer_cpd() As String
        Get
            ' Example: on a row where NumPer_cpd is null this returns '', and writing that '' back
            ' through the setter calls SetColumnNull again, so the column is still null
            ' afterwards.
            If MyBase.IsColumnNull("NumPer_cpd") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPer_cpd, "NumPer_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumPer_cpd")
            Else
                ' Writing through Me.NumPer_cpd rather than calling SetInteger directly keeps this
                ' path and the typed property on the same code.
                Me.NumPer_cpd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPes_cpd() As String
        Get
            ' Same null-to-empty rule as the other key columns. Since CodPes_cpd is part of the
            ' key, a null here leaves the row without one of the five values GetWherePrimaryKey is
            ' built from.
            If MyBase.IsColumnNull("CodPes_cpd") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_cpd, "CodPes_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodPes_cpd")
            Else
                ' Any text other than '' or Nothing is passed to SetIntegerAsString. What happens
                ' with text that is not a number is decided by that helper, not by this property.
                Me.CodPes_cpd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_cpd() As String
        Get
            ' Num_cpd, the last of the key columns, reads as '' when null, like the other four.
            If MyBase.IsColumnNull("Num_cpd") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_cpd, "Num_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_cpd")
            Else
                ' The converted Integer is stored through the typed Num_cpd property, so it lands
                ' in the same field slot the typed getter reads.
                Me.Num_cpd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcProprietario_cpd() As String
        Get
            If MyBase.IsColumnNull("PorcProprietario_cpd") Then
                Return String.Empty
            Else
                ' GetDoubleAsString formats the stored Double. Callers of this property get the
                ' helper's text form, and SetDoubleAsString in the setter is its counterpart.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcProprietario_cpd, "PorcProprietario_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("PorcProprietario_cpd")
            Else
                ' Writing '' makes PorcProprietario_cpd null on the row, even though AddNew and
                ' GetInfoData treat this column as always holding a value.
                Me.PorcProprietario_cpd = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValCustas_cpd() As String
        Get
            If MyBase.IsColumnNull("ValCustas_cpd") Then
                Return String.Empty
            Else
                ' The field slot and the column name are passed together, as in the typed getter,
                ' so both views read the same column.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCustas_cpd, "ValCustas_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValCustas_cpd")
            Else
                ' Text goes through SetDoubleAsString and then the typed ValCustas_cpd setter,
                ' which calls SetDouble.
                Me.ValCustas_cpd = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValTxAdm_cpd() As String
        Get
            If MyBase.IsColumnNull("ValTxAdm_cpd") Then
                Return String.Empty
            Else
                ' As with every double column, this getter and its setter meet only at the Double
                ' value, so formatting applied on read need not match what the setter accepts.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTxAdm_cpd, "ValTxAdm_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValTxAdm_cpd")
            Else
                ' Assigning Nothing takes the null branch above, because VB compares a Nothing
                ' string equal to String.Empty.
                Me.ValTxAdm_cpd = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValCPMF_cpd() As String
        Get
            If MyBase.IsColumnNull("ValCPMF_cpd") Then
                Return String.Empty
            Else
                ' Reads the ninth column in parameter order. A null value shows as '' rather than
                ' as a formatted zero.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCPMF_cpd, "ValCPMF_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValCPMF_cpd")
            Else
                ' SetDoubleAsString converts the text first; only a successful conversion reaches
                ' the typed setter.
                Me.ValCPMF_cpd = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_cpd() As String
        Get
            If MyBase.IsColumnNull("Status_cpd") Then
                Return String.Empty
            Else
                ' The Byte column is turned into text by GetByteAsString. The column's type is
                ' TinyInt, as its parameter shows.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_cpd, "Status_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Status_cpd")
            Else
                ' SetByteAsString produces the Byte stored by Status_cpd. Values outside the Byte
                ' range depend on that helper's conversion.
                Me.Status_cpd = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string cannot be stored through this property, because it becomes null. The
    ''' same holds for every string column's s_ property.
    ''' </summary>
    Public Overridable Property s_UsrCad_cpd() As String
        Get
            If MyBase.IsColumnNull("UsrCad_cpd") Then
                Return String.Empty
            Else
                ' UsrCad_cpd is already a String, yet it still goes through GetStringAsString, the
                ' same helper used for every string column in this region.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_cpd, "UsrCad_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrCad_cpd")
            Else
                ' A non-empty value is stored through the typed setter. The 8-character size of
                ' its parameter is not checked on this path either.
                Me.UsrCad_cpd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_cpd() As String
        Get
            If MyBase.IsColumnNull("DataCad_cpd") Then
                Return String.Empty
            Else
                ' GetDateTimeAsString formats the stored date. The text format belongs to that
                ' helper, and SetDateTimeAsString reads text back in the setter.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_cpd, "DataCad_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataCad_cpd")
            Else
                ' A non-empty text is converted by SetDateTimeAsString and stored through
                ' DataCad_cpd. Writing '' instead makes this required date null on the row.
                Me.DataCad_cpd = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataRepasse_cpd() As String
        Get
            If MyBase.IsColumnNull("DataRepasse_cpd") Then
                Return String.Empty
            Else
                ' DataRepasse_cpd reads as '' when null, just like DataCad_cpd, and both are dates
                ' ValidaDadosNotNull requires on an Info.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRepasse_cpd, "DataRepasse_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataRepasse_cpd")
            Else
                ' The conversion result is stored through the typed DataRepasse_cpd setter and its
                ' SetDateTime call.
                Me.DataRepasse_cpd = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PossuiDiaRepasse_cpd() As String
        Get
            If MyBase.IsColumnNull("PossuiDiaRepasse_cpd") Then
                Return String.Empty
            Else
                ' PossuiDiaRepasse_cpd is a Byte column, so it takes the same GetByteAsString path
                ' as Status_cpd.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.PossuiDiaRepasse_cpd, "PossuiDiaRepasse_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("PossuiDiaRepasse_cpd")
            Else
                ' An empty string makes the column null, and any other text goes through
                ' SetByteAsString into the typed setter.
                Me.PossuiDiaRepasse_cpd = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_HistLancRec_cpd() As String
        Get
            If MyBase.IsColumnNull("HistLancRec_cpd") Then
                Return String.Empty
            Else
                ' HistLancRec_cpd is optional, so a '' read here lines up with the null that
                ' GetInfoData leaves at the Info's default.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.HistLancRec_cpd, "HistLancRec_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("HistLancRec_cpd")
            Else
                ' Because '' becomes null, this property cannot store an empty history text; only
                ' the typed HistLancRec_cpd setter can put '' in the row.
                Me.HistLancRec_cpd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writing an empty string here makes a required column null on this row.
    ''' </summary>
    Public Overridable Property s_CapRepasse_cpd() As String
        Get
            If MyBase.IsColumnNull("CapRepasse_cpd") Then
                Return String.Empty
            Else
                ' CapRepasse_cpd reads as '' when null. ValidaDadosNotNull tests only for Nothing,
                ' so '' copied into an Info's CapRepasse_cpd would pass that check.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CapRepasse_cpd, "CapRepasse_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CapRepasse_cpd")
            Else
                ' Non-empty text is stored through the typed CapRepasse_cpd setter. Its
                ' 30-character parameter size is not checked here.
                Me.CapRepasse_cpd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Complemento_cpd() As String
        Get
            If MyBase.IsColumnNull("Complemento_cpd") Then
                Return String.Empty
            Else
                ' Complemento_cpd has the largest string size in this class, 1100, and this getter
                ' returns its text in full when not null.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Complemento_cpd, "Complemento_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Complemento_cpd")
            Else
                ' Writing '' nulls the column, which is the state AddNew also produces when the
                ' Info reports this column as null.
                Me.Complemento_cpd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcTaxaAdm_cpd() As String
        Get
            If MyBase.IsColumnNull("PorcTaxaAdm_cpd") Then
                Return String.Empty
            Else
                ' PorcTaxaAdm_cpd goes through the same double helpers as PorcProprietario_cpd,
                ' and its parameter has the same 18 and 6.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcTaxaAdm_cpd, "PorcTaxaAdm_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("PorcTaxaAdm_cpd")
            Else
                ' SetDoubleAsString converts, and the typed PorcTaxaAdm_cpd setter stores the
                ' result.
                Me.PorcTaxaAdm_cpd = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoLanc_cpd() As String
        Get
            If MyBase.IsColumnNull("TipoLanc_cpd") Then
                Return String.Empty
            Else
                ' TipoLanc_cpd is the optional Byte column. Its '' on read corresponds to the null
                ' that AddNew and GetInfoData carry through.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoLanc_cpd, "TipoLanc_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoLanc_cpd")
            Else
                ' Text converted by SetByteAsString is stored through TipoLanc_cpd, and '' or
                ' Nothing makes the column null instead.
                Me.TipoLanc_cpd = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValImposto_cpd() As String
        Get
            If MyBase.IsColumnNull("ValImposto_cpd") Then
                Return String.Empty
            Else
                ' ValImposto_cpd uses the same double helpers as the other double columns,
                ' whatever the difference in its parameter definition.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValImposto_cpd, "ValImposto_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValImposto_cpd")
            Else
                ' The converted value is stored through the typed ValImposto_cpd setter and its
                ' SetDouble call.
                Me.ValImposto_cpd = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaBanco_cpd() As String
        Get
            If MyBase.IsColumnNull("EmpresaBanco_cpd") Then
                Return String.Empty
            Else
                ' EmpresaBanco_cpd is a Short like the Empresa_cpd key, so it shares
                ' GetShortAsString and SetShortAsString with that column.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaBanco_cpd, "EmpresaBanco_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("EmpresaBanco_cpd")
            Else
                ' Non-empty text is converted to a Short and stored through EmpresaBanco_cpd, and
                ' '' makes the column null.
                Me.EmpresaBanco_cpd = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumeroBanco_cpd() As String
        Get
            If MyBase.IsColumnNull("NumeroBanco_cpd") Then
                Return String.Empty
            Else
                ' NumeroBanco_cpd reads as '' when null, which matches the optional handling it
                ' gets in AddNew and GetInfoData.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumeroBanco_cpd, "NumeroBanco_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumeroBanco_cpd")
            Else
                ' SetShortAsString converts and the typed NumeroBanco_cpd setter stores the
                ' result.
                Me.NumeroBanco_cpd = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ContaBanco_cpd() As String
        Get
            If MyBase.IsColumnNull("ContaBanco_cpd") Then
                Return String.Empty
            Else
                ' ContaBanco_cpd text is returned through GetStringAsString when the column holds
                ' a value.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ContaBanco_cpd, "ContaBanco_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ContaBanco_cpd")
            Else
                ' As with the other string columns, '' cannot be stored through this property, and
                ' non-empty text is not checked against the size of 20.
                Me.ContaBanco_cpd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCpda_cpd() As String
        Get
            If MyBase.IsColumnNull("NumCpda_cpd") Then
                Return String.Empty
            Else
                ' NumCpda_cpd is the only optional Integer column, so it uses the same integer
                ' helpers as the key columns.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCpda_cpd, "NumCpda_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumCpda_cpd")
            Else
                ' SetIntegerAsString converts the text, and NumCpda_cpd stores it through
                ' SetInteger.
                Me.NumCpda_cpd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapTxAdm_cpd() As String
        Get
            If MyBase.IsColumnNull("CapTxAdm_cpd") Then
                Return String.Empty
            Else
                ' CapTxAdm_cpd, the last column in parameter order, reads as '' when null.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CapTxAdm_cpd, "CapTxAdm_cpd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CapTxAdm_cpd")
            Else
                ' Non-empty text goes through the typed CapTxAdm_cpd setter, and '' or Nothing
                ' makes the column null.
                Me.CapTxAdm_cpd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    #End Region

    ''' <summary>
    ''' Parameter definitions for every column. Insert, update, delete, where, aggregate and
    ''' join code all take their parameters from here. String sizes are fixed in this class:
    ''' UsrCad_cpd 8, ContaBanco_cpd 20, CapRepasse_cpd and CapTxAdm_cpd 30, HistLancRec_cpd
    ''' 500, Complemento_cpd 1100.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters 
        ''' <summary>
        ''' Each read calls the factory again; nothing is cached in this class. The name is '@'
        ''' plus the column name, and GetInsertCommand strips the '@' to get the column, so the
        ''' two must stay in step.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_cpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cpd", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Prod_cpd As UAUADODB.Parameter
            Get
                ' Numeric parameters built with the SqlDbType overload pass a size of 0. Only the
                ' VarChar parameters in this class pass a length.
                Return UAUADODBUtil.CriaADODBAParameter("@Prod_cpd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumPer_cpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPer_cpd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPes_cpd As UAUADODB.Parameter
            Get
                ' CodPes_cpd is defined with SqlDbType.Int like the other three Integer key
                ' columns. The factory is called again each time this property is read.
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_cpd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_cpd As UAUADODB.Parameter
            Get
                ' Num_cpd is the last key parameter definition. GetDeleteCommand and
                ' CreateParameters both take it from here when they append the key block.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_cpd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcProprietario_cpd As UAUADODB.Parameter
            Get
                ' Double columns use the UAUADODB.DataTypeEnum overload with the extra
                ' arguments 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcProprietario_cpd", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValCustas_cpd As UAUADODB.Parameter
            Get
                ' ValCustas_cpd passes the same DataTypeEnum.adDouble, 18 and 6 as
                ' PorcProprietario_cpd. The last argument is converted to Short with CType to
                ' match that overload.
                Return UAUADODBUtil.CriaADODBAParameter("@ValCustas_cpd", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValTxAdm_cpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValTxAdm_cpd", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValCPMF_cpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValCPMF_cpd", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property Status_cpd As UAUADODB.Parameter
            Get
                ' Status_cpd uses SqlDbType.TinyInt with size 0, the same definition as
                ' PossuiDiaRepasse_cpd and TipoLanc_cpd.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_cpd", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_cpd As UAUADODB.Parameter
            Get
                ' VarChar with 8. This is the smallest string size in the class and applies to
                ' UsrCad_cpd wherever its parameter is used.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cpd", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_cpd As UAUADODB.Parameter
            Get
                ' DataCad_cpd is a DateTime parameter with size 0, identical in shape to
                ' DataRepasse_cpd below.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cpd", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataRepasse_cpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataRepasse_cpd", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PossuiDiaRepasse_cpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PossuiDiaRepasse_cpd", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property HistLancRec_cpd As UAUADODB.Parameter
            Get
                ' VarChar 500 for HistLancRec_cpd; the where, aggregate and join builders use this
                ' same definition when they reference the column.
                Return UAUADODBUtil.CriaADODBAParameter("@HistLancRec_cpd", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property CapRepasse_cpd As UAUADODB.Parameter
            Get
                ' CapRepasse_cpd and CapTxAdm_cpd share the definition VarChar 30.
                Return UAUADODBUtil.CriaADODBAParameter("@CapRepasse_cpd", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property Complemento_cpd As UAUADODB.Parameter
            Get
                ' VarChar 1100, the largest size defined here, for Complemento_cpd.
                Return UAUADODBUtil.CriaADODBAParameter("@Complemento_cpd", SqlDbType.VarChar, 1100)
            End Get
        End Property

        Public Shared ReadOnly Property PorcTaxaAdm_cpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcTaxaAdm_cpd", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property TipoLanc_cpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoLanc_cpd", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValImposto_cpd As UAUADODB.Parameter
            Get
                ' The only double parameter whose last argument is 2; the others pass 6.
                Return UAUADODBUtil.CriaADODBAParameter("@ValImposto_cpd", UAUADODB.DataTypeEnum.adDouble, 18, CType(2, Short))
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaBanco_cpd As UAUADODB.Parameter
            Get
                ' EmpresaBanco_cpd and NumeroBanco_cpd share SqlDbType.SmallInt with the
                ' Empresa_cpd key.
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaBanco_cpd", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumeroBanco_cpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumeroBanco_cpd", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ContaBanco_cpd As UAUADODB.Parameter
            Get
                ' VarChar 20 for ContaBanco_cpd, the only string column with that size.
                Return UAUADODBUtil.CriaADODBAParameter("@ContaBanco_cpd", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property NumCpda_cpd As UAUADODB.Parameter
            Get
                ' NumCpda_cpd is an Int parameter, the only non-key Int column in the class.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCpda_cpd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CapTxAdm_cpd As UAUADODB.Parameter
            Get
                ' The last parameter definition. CreateParameters appends it last, so it becomes
                ' the twenty-fifth ? of the insert.
                Return UAUADODBUtil.CriaADODBAParameter("@CapTxAdm_cpd", SqlDbType.VarChar, 30)
            End Get
        End Property

    End Class

    #Region "Fields"
    ''' <summary>
    ''' One UAUADODB.Field slot per column, all starting as Nothing. Every typed property passes
    ''' its slot to GetField together with the column name.
    ''' </summary>
    Private fields As New MyFields

    ''' <summary>
    ''' Every slot is an auto-implemented property with a plain backing field. No code in this class
    ''' assigns them directly; they are only passed to GetField by the typed properties.
    ''' </summary>
    Private Class MyFields 
        Public Property Empresa_cpd As UAUADODB.Field
        Public Property Prod_cpd As UAUADODB.Field
        Public Property NumPer_cpd As UAUADODB.Field
        Public Property CodPes_cpd As UAUADODB.Field
        Public Property Num_cpd As UAUADODB.Field
        Public Property PorcProprietario_cpd As UAUADODB.Field
        Public Property ValCustas_cpd As UAUADODB.Field
        Public Property ValTxAdm_cpd As UAUADODB.Field
        Public Property ValCPMF_cpd As UAUADODB.Field
        Public Property Status_cpd As UAUADODB.Field
        Public Property UsrCad_cpd As UAUADODB.Field
        Public Property DataCad_cpd As UAUADODB.Field
        Public Property DataRepasse_cpd As UAUADODB.Field
        Public Property PossuiDiaRepasse_cpd As UAUADODB.Field
        Public Property HistLancRec_cpd As UAUADODB.Field
        Public Property CapRepasse_cpd As UAUADODB.Field
        Public Property Complemento_cpd As UAUADODB.Field
        Public Property PorcTaxaAdm_cpd As UAUADODB.Field
        Public Property TipoLanc_cpd As UAUADODB.Field
        Public Property ValImposto_cpd As UAUADODB.Field
        Public Property EmpresaBanco_cpd As UAUADODB.Field
        Public Property NumeroBanco_cpd As UAUADODB.Field
        Public Property ContaBanco_cpd As UAUADODB.Field
        Public Property NumCpda_cpd As UAUADODB.Field
        Public Property CapTxAdm_cpd As UAUADODB.Field
    End Class
    #End Region	

    #Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on this entity's Query. Each column has a cached property that
    ''' registers its WhereParameter once, and a TearOff property that registers a new one on
    ''' every read.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            ' Kept so that each property can reach the entity's Query and QuerySource.
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Created once per WhereClause; its properties are the uncached variants.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' One TearOffWhereParameter is built per WhereClause and reused. It holds no cache
                ' of its own, so reusing it changes nothing about what gets registered.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffWhereParameter
            ''' <summary>
            ''' Keeping the WhereClause reference lets the TearOff reach the clause's private
            ''' _entity field, which a nested class may read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

    
            ''' <summary>
            ''' Every read creates and registers another WhereParameter with Operand.Equal, so
            ''' two reads add two separate conditions on Empresa_cpd.
            ''' </summary>
            Public ReadOnly Property Empresa_cpd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Empresa_cpd, Parameters.Empresa_cpd, WhereParameter.Operand.Equal)
                    ' Registered under the entity's QuerySource, the table name set in the
                    ' constructor.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Prod_cpd() As WhereParameter
                Get
                    ' Parameters.Prod_cpd is read again for this condition, calling its factory.
                    ' Each registered condition is handed the Parameter object from its own read.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Prod_cpd, Parameters.Prod_cpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumPer_cpd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumPer_cpd, Parameters.NumPer_cpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodPes_cpd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodPes_cpd, Parameters.CodPes_cpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Num_cpd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Num_cpd, Parameters.Num_cpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property PorcProprietario_cpd() As WhereParameter
                Get
                    ' A double column filtered with Operand.Equal. The value to compare is not
                    ' supplied by this property; the returned WhereParameter is what the caller
                    ' works with.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.PorcProprietario_cpd, Parameters.PorcProprietario_cpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property ValCustas_cpd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ValCustas_cpd, Parameters.ValCustas_cpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property ValTxAdm_cpd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ValTxAdm_cpd, Parameters.ValTxAdm_cpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property ValCPMF_cpd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ValCPMF_cpd, Parameters.ValCPMF_cpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Status_cpd() As WhereParameter
                Get
                    ' Each read adds another Status_cpd condition to Query under QuerySource. Two
                    ' reads before a reset mean two conditions on the same column.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Status_cpd, Parameters.Status_cpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property UsrCad_cpd() As WhereParameter
                Get
                    ' UsrCad_cpd's condition carries the VarChar 8 parameter definition, so any
                    ' value compared through it is bound with that type and size.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cpd, Parameters.UsrCad_cpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataCad_cpd() As WhereParameter
                Get
                    ' DataCad_cpd filters are registered the same way as the rest, with a DateTime
                    ' parameter and Operand.Equal.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataCad_cpd, Parameters.DataCad_cpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataRepasse_cpd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataRepasse_cpd, Parameters.DataRepasse_cpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property PossuiDiaRepasse_cpd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.PossuiDiaRepasse_cpd, Parameters.PossuiDiaRepasse_cpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property HistLancRec_cpd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.HistLancRec_cpd, Parameters.HistLancRec_cpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CapRepasse_cpd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CapRepasse_cpd, Parameters.CapRepasse_cpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Complemento_cpd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Complemento_cpd, Parameters.Complemento_cpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property PorcTaxaAdm_cpd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.PorcTaxaAdm_cpd, Parameters.PorcTaxaAdm_cpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property TipoLanc_cpd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.TipoLanc_cpd, Parameters.TipoLanc_cpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property ValImposto_cpd() As WhereParameter
                Get
                    ' The ValImposto_cpd condition uses its own parameter definition, the double
                    ' one with last argument 2.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ValImposto_cpd, Parameters.ValImposto_cpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property EmpresaBanco_cpd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.EmpresaBanco_cpd, Parameters.EmpresaBanco_cpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumeroBanco_cpd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumeroBanco_cpd, Parameters.NumeroBanco_cpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property ContaBanco_cpd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ContaBanco_cpd, Parameters.ContaBanco_cpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumCpda_cpd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumCpda_cpd, Parameters.NumCpda_cpd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CapTxAdm_cpd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CapTxAdm_cpd, Parameters.CapTxAdm_cpd, WhereParameter.Operand.Equal)
                    ' The last TearOff property. Like all the others here, it returns the object
                    ' it has just registered.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property


            ''' <summary>
            ''' Set once in the constructor; every property in this class goes through it to reach
            ''' the entity.
            ''' </summary>
            Private _clause as WhereClause
        End Class
    
        ''' <summary>
        ''' Registers the Empresa_cpd condition on the first read and returns the same object
        ''' afterwards, until WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Empresa_cpd() As WhereParameter 
            Get
                If _Empresa_cpd_W Is Nothing Then
                    ' TearOff does the registering; this property only remembers the result.
                    _Empresa_cpd_W = TearOff.Empresa_cpd
                End If
                Return _Empresa_cpd_W
            End Get
        End Property

        Public ReadOnly Property Prod_cpd() As WhereParameter 
            Get
                If _Prod_cpd_W Is Nothing Then
                    ' The first read goes through TearOff and so registers in Query, and the
                    ' stored result is returned afterwards without touching Query. Example:
                    ' reading Where.Prod_cpd twice adds one condition, while
                    ' Where.TearOff.Prod_cpd twice adds two.
                    _Prod_cpd_W = TearOff.Prod_cpd
                End If
                Return _Prod_cpd_W
            End Get
        End Property

        Public ReadOnly Property NumPer_cpd() As WhereParameter 
            Get
                If _NumPer_cpd_W Is Nothing Then
                    ' Cached per WhereClause; the entity keeps one WhereClause, so this cache
                    ' lasts as long as the entity unless WhereClauseReset clears it.
                    _NumPer_cpd_W = TearOff.NumPer_cpd
                End If
                Return _NumPer_cpd_W
            End Get
        End Property

        Public ReadOnly Property CodPes_cpd() As WhereParameter 
            Get
                If _CodPes_cpd_W Is Nothing Then
                    ' Mixing the two routes is possible: reading TearOff.CodPes_cpd first and then
                    ' CodPes_cpd leaves two CodPes_cpd conditions in Query, because this cache
                    ' does not see the TearOff one.
                    _CodPes_cpd_W = TearOff.CodPes_cpd
                End If
                Return _CodPes_cpd_W
            End Get
        End Property

        Public ReadOnly Property Num_cpd() As WhereParameter 
            Get
                If _Num_cpd_W Is Nothing Then
                    ' Num_cpd follows the same cache-then-TearOff pattern as the other key
                    ' columns.
                    _Num_cpd_W = TearOff.Num_cpd
                End If
                Return _Num_cpd_W
            End Get
        End Property

        Public ReadOnly Property PorcProprietario_cpd() As WhereParameter 
            Get
                If _PorcProprietario_cpd_W Is Nothing Then
                    ' The first read of PorcProprietario_cpd after construction or a reset
                    ' registers the condition; later reads return that same WhereParameter.
                    _PorcProprietario_cpd_W = TearOff.PorcProprietario_cpd
                End If
                Return _PorcProprietario_cpd_W
            End Get
        End Property

        Public ReadOnly Property ValCustas_cpd() As WhereParameter 
            Get
                If _ValCustas_cpd_W Is Nothing Then
                    _ValCustas_cpd_W = TearOff.ValCustas_cpd
                End If
                Return _ValCustas_cpd_W
            End Get
        End Property

        Public ReadOnly Property ValTxAdm_cpd() As WhereParameter 
            Get
                If _ValTxAdm_cpd_W Is Nothing Then
                    _ValTxAdm_cpd_W = TearOff.ValTxAdm_cpd
                End If
                Return _ValTxAdm_cpd_W
            End Get
        End Property

        Public ReadOnly Property ValCPMF_cpd() As WhereParameter 
            Get
                If _ValCPMF_cpd_W Is Nothing Then
                    _ValCPMF_cpd_W = TearOff.ValCPMF_cpd
                End If
                Return _ValCPMF_cpd_W
            End Get
        End Property

        Public ReadOnly Property Status_cpd() As WhereParameter 
            Get
                If _Status_cpd_W Is Nothing Then
                    _Status_cpd_W = TearOff.Status_cpd
                End If
                Return _Status_cpd_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cpd() As WhereParameter 
            Get
                If _UsrCad_cpd_W Is Nothing Then
                    ' UsrCad_cpd is cached in _UsrCad_cpd_W, one of the 25 fields WhereClauseReset
                    ' sets back to Nothing.
                    _UsrCad_cpd_W = TearOff.UsrCad_cpd
                End If
                Return _UsrCad_cpd_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cpd() As WhereParameter 
            Get
                If _DataCad_cpd_W Is Nothing Then
                    ' Returns the cached DataCad_cpd condition. If the cache was cleared without
                    ' FlushWhereParameters, the next read would add a second one beside the first.
                    _DataCad_cpd_W = TearOff.DataCad_cpd
                End If
                Return _DataCad_cpd_W
            End Get
        End Property

        Public ReadOnly Property DataRepasse_cpd() As WhereParameter 
            Get
                If _DataRepasse_cpd_W Is Nothing Then
                    _DataRepasse_cpd_W = TearOff.DataRepasse_cpd
                End If
                Return _DataRepasse_cpd_W
            End Get
        End Property

        Public ReadOnly Property PossuiDiaRepasse_cpd() As WhereParameter 
            Get
                If _PossuiDiaRepasse_cpd_W Is Nothing Then
                    _PossuiDiaRepasse_cpd_W = TearOff.PossuiDiaRepasse_cpd
                End If
                Return _PossuiDiaRepasse_cpd_W
            End Get
        End Property

        Public ReadOnly Property HistLancRec_cpd() As WhereParameter 
            Get
                If _HistLancRec_cpd_W Is Nothing Then
                    _HistLancRec_cpd_W = TearOff.HistLancRec_cpd
                End If
                Return _HistLancRec_cpd_W
            End Get
        End Property

        Public ReadOnly Property CapRepasse_cpd() As WhereParameter 
            Get
                If _CapRepasse_cpd_W Is Nothing Then
                    _CapRepasse_cpd_W = TearOff.CapRepasse_cpd
                End If
                Return _CapRepasse_cpd_W
            End Get
        End Property

        Public ReadOnly Property Complemento_cpd() As WhereParameter 
            Get
                If _Complemento_cpd_W Is Nothing Then
                    _Complemento_cpd_W = TearOff.Complemento_cpd
                End If
                Return _Complemento_cpd_W
            End Get
        End Property

        Public ReadOnly Property PorcTaxaAdm_cpd() As WhereParameter 
            Get
                If _PorcTaxaAdm_cpd_W Is Nothing Then
                    _PorcTaxaAdm_cpd_W = TearOff.PorcTaxaAdm_cpd
                End If
                Return _PorcTaxaAdm_cpd_W
            End Get
        End Property

        Public ReadOnly Property TipoLanc_cpd() As WhereParameter 
            Get
                If _TipoLanc_cpd_W Is Nothing Then
                    _TipoLanc_cpd_W = TearOff.TipoLanc_cpd
                End If
                Return _TipoLanc_cpd_W
            End Get
        End Property

        Public ReadOnly Property ValImposto_cpd() As WhereParameter 
            Get
                If _ValImposto_cpd_W Is Nothing Then
                    ' ValImposto_cpd is registered on first read and then served from the cache,
                    ' like every column in this class.
                    _ValImposto_cpd_W = TearOff.ValImposto_cpd
                End If
                Return _ValImposto_cpd_W
            End Get
        End Property

        Public ReadOnly Property EmpresaBanco_cpd() As WhereParameter 
            Get
                If _EmpresaBanco_cpd_W Is Nothing Then
                    _EmpresaBanco_cpd_W = TearOff.EmpresaBanco_cpd
                End If
                Return _EmpresaBanco_cpd_W
            End Get
        End Property

        Public ReadOnly Property NumeroBanco_cpd() As WhereParameter 
            Get
                If _NumeroBanco_cpd_W Is Nothing Then
                    _NumeroBanco_cpd_W = TearOff.NumeroBanco_cpd
                End If
                Return _NumeroBanco_cpd_W
            End Get
        End Property

        Public ReadOnly Property ContaBanco_cpd() As WhereParameter 
            Get
                If _ContaBanco_cpd_W Is Nothing Then
                    _ContaBanco_cpd_W = TearOff.ContaBanco_cpd
                End If
                Return _ContaBanco_cpd_W
            End Get
        End Property

        Public ReadOnly Property NumCpda_cpd() As WhereParameter 
            Get
                If _NumCpda_cpd_W Is Nothing Then
                    _NumCpda_cpd_W = TearOff.NumCpda_cpd
                End If
                Return _NumCpda_cpd_W
            End Get
        End Property

        Public ReadOnly Property CapTxAdm_cpd() As WhereParameter 
            Get
                If _CapTxAdm_cpd_W Is Nothing Then
                    ' The last cached property. With all 25 read once, Query holds exactly 25
                    ' equality conditions, one per column, until the next reset.
                    _CapTxAdm_cpd_W = TearOff.CapTxAdm_cpd
                End If
                Return _CapTxAdm_cpd_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing here means the column's condition has not been registered since construction
        ''' or since the last WhereClauseReset.
        ''' </summary>
        Private _Empresa_cpd_W As WhereParameter = Nothing
        ''' <summary>
        ''' Each _W field pairs with one property above; the names differ only by the _W suffix.
        ''' </summary>
        Private _Prod_cpd_W As WhereParameter = Nothing
        Private _NumPer_cpd_W As WhereParameter = Nothing
        Private _CodPes_cpd_W As WhereParameter = Nothing
        Private _Num_cpd_W As WhereParameter = Nothing
        Private _PorcProprietario_cpd_W As WhereParameter = Nothing
        Private _ValCustas_cpd_W As WhereParameter = Nothing
        Private _ValTxAdm_cpd_W As WhereParameter = Nothing
        Private _ValCPMF_cpd_W As WhereParameter = Nothing
        Private _Status_cpd_W As WhereParameter = Nothing
        Private _UsrCad_cpd_W As WhereParameter = Nothing
        Private _DataCad_cpd_W As WhereParameter = Nothing
        Private _DataRepasse_cpd_W As WhereParameter = Nothing
        Private _PossuiDiaRepasse_cpd_W As WhereParameter = Nothing
        Private _HistLancRec_cpd_W As WhereParameter = Nothing
        Private _CapRepasse_cpd_W As WhereParameter = Nothing
        Private _Complemento_cpd_W As WhereParameter = Nothing
        Private _PorcTaxaAdm_cpd_W As WhereParameter = Nothing
        Private _TipoLanc_cpd_W As WhereParameter = Nothing
        Private _ValImposto_cpd_W As WhereParameter = Nothing
        Private _EmpresaBanco_cpd_W As WhereParameter = Nothing
        Private _NumeroBanco_cpd_W As WhereParameter = Nothing
        Private _ContaBanco_cpd_W As WhereParameter = Nothing
        Private _NumCpda_cpd_W As WhereParameter = Nothing
        Private _CapTxAdm_cpd_W As WhereParameter = Nothing
    
        ''' <summary>
        ''' Resets filtering for a new query by clearing the cache and Query together. If only
        ''' the cache were cleared, the next read would register a fresh condition while the old
        ''' one was still in Query.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Empresa_cpd_W = Nothing
            Me._Prod_cpd_W = Nothing
            Me._NumPer_cpd_W = Nothing
            Me._CodPes_cpd_W = Nothing
            Me._Num_cpd_W = Nothing
            Me._PorcProprietario_cpd_W = Nothing
            Me._ValCustas_cpd_W = Nothing
            Me._ValTxAdm_cpd_W = Nothing
            Me._ValCPMF_cpd_W = Nothing
            Me._Status_cpd_W = Nothing
            Me._UsrCad_cpd_W = Nothing
            Me._DataCad_cpd_W = Nothing
            Me._DataRepasse_cpd_W = Nothing
            Me._PossuiDiaRepasse_cpd_W = Nothing
            Me._HistLancRec_cpd_W = Nothing
            Me._CapRepasse_cpd_W = Nothing
            Me._Complemento_cpd_W = Nothing
            Me._PorcTaxaAdm_cpd_W = Nothing
            Me._TipoLanc_cpd_W = Nothing
            Me._ValImposto_cpd_W = Nothing
            Me._EmpresaBanco_cpd_W = Nothing
            Me._NumeroBanco_cpd_W = Nothing
            Me._ContaBanco_cpd_W = Nothing
            Me._NumCpda_cpd_W = Nothing
            Me._CapTxAdm_cpd_W = Nothing
            ' The flush runs after the cached fields are cleared. Conditions added through TearOff
            ' are held only in Query, so this call is what removes them.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' Typed as BusinessEntity, so the clause reaches only Query and QuerySource through that
        ''' base type, not the derived entity's own members.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Nothing until TearOff is first read; WhereClauseReset leaves it in place because it
        ''' holds no conditions.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on first read and kept for the entity's lifetime, so cached conditions persist
    ''' until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' Passing Me ties the clause to this entity, so its conditions go into this
                ' entity's Query under its QuerySource.
                _whereClause = New WhereClause(Me)
            End If
    
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Nothing until the Where property is first read; no code in this class clears it afterwards.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    #End Region	

    #Region "Aggregate Clause"
    ''' <summary>
    ''' Follows the same pattern as WhereClause for aggregate columns. Cached properties add
    ''' each column's AggregateParameter to Query once; TearOff properties add a new one on
    ''' every read.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            ' The entity reference is how each aggregate property reaches Query.
            Me._entity = entity
        End Sub
    
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    ' One TearOffAggregateParameter per AggregateClause, reused by every cached
                    ' property below.
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                ' The nested class reads the clause's private _entity through this reference.
                Me._clause = clause
            End Sub
    
            ''' <summary>
            ''' Every read adds another AggregateParameter for Empresa_cpd to Query.
            ''' </summary>
            Public ReadOnly Property Empresa_cpd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cpd, Parameters.Empresa_cpd)
                    ' AddAggregateParameter takes only the parameter. Unlike the where
                    ' registration, no QuerySource is passed, and no operand is set on the
                    ' AggregateParameter.
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Prod_cpd() As AggregateParameter
                Get
                    ' Prod_cpd is added to the aggregate list with its Int parameter. Each read
                    ' adds one more entry.
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Prod_cpd, Parameters.Prod_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumPer_cpd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumPer_cpd, Parameters.NumPer_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodPes_cpd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_cpd, Parameters.CodPes_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Num_cpd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Num_cpd, Parameters.Num_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property PorcProprietario_cpd() As AggregateParameter
                Get
                    ' A double column is added with the double parameter definition, so the
                    ' aggregate carries the same type as the column's filters and commands.
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.PorcProprietario_cpd, Parameters.PorcProprietario_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property ValCustas_cpd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValCustas_cpd, Parameters.ValCustas_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property ValTxAdm_cpd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValTxAdm_cpd, Parameters.ValTxAdm_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property ValCPMF_cpd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValCPMF_cpd, Parameters.ValCPMF_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Status_cpd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Status_cpd, Parameters.Status_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property UsrCad_cpd() As AggregateParameter
                Get
                    ' UsrCad_cpd, a string column, is added the same way as the numeric ones; this
                    ' class does not check which columns suit an aggregate.
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cpd, Parameters.UsrCad_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataCad_cpd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cpd, Parameters.DataCad_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataRepasse_cpd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataRepasse_cpd, Parameters.DataRepasse_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property PossuiDiaRepasse_cpd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.PossuiDiaRepasse_cpd, Parameters.PossuiDiaRepasse_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property HistLancRec_cpd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.HistLancRec_cpd, Parameters.HistLancRec_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CapRepasse_cpd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CapRepasse_cpd, Parameters.CapRepasse_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Complemento_cpd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Complemento_cpd, Parameters.Complemento_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property PorcTaxaAdm_cpd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.PorcTaxaAdm_cpd, Parameters.PorcTaxaAdm_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property TipoLanc_cpd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.TipoLanc_cpd, Parameters.TipoLanc_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property ValImposto_cpd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValImposto_cpd, Parameters.ValImposto_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property EmpresaBanco_cpd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaBanco_cpd, Parameters.EmpresaBanco_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumeroBanco_cpd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumeroBanco_cpd, Parameters.NumeroBanco_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property ContaBanco_cpd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ContaBanco_cpd, Parameters.ContaBanco_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumCpda_cpd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumCpda_cpd, Parameters.NumCpda_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CapTxAdm_cpd() As AggregateParameter
                Get
                    ' The last TearOff aggregate property; it adds CapTxAdm_cpd with its VarChar
                    ' 30 parameter.
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CapTxAdm_cpd, Parameters.CapTxAdm_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
    
        ''' <summary>
        ''' Added to Query on the first read only; later reads return the same parameter until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_cpd() As AggregateParameter 
            Get
                If _Empresa_cpd_W Is Nothing Then
                    _Empresa_cpd_W = TearOff.Empresa_cpd
                End If
                Return _Empresa_cpd_W
            End Get
        End Property

        Public ReadOnly Property Prod_cpd() As AggregateParameter 
            Get
                If _Prod_cpd_W Is Nothing Then
                    ' Example: reading Aggregate.Prod_cpd three times adds one aggregate, while
                    ' reading Aggregate.TearOff.Prod_cpd three times adds three.
                    _Prod_cpd_W = TearOff.Prod_cpd
                End If
                Return _Prod_cpd_W
            End Get
        End Property

        Public ReadOnly Property NumPer_cpd() As AggregateParameter 
            Get
                If _NumPer_cpd_W Is Nothing Then
                    _NumPer_cpd_W = TearOff.NumPer_cpd
                End If
                Return _NumPer_cpd_W
            End Get
        End Property

        Public ReadOnly Property CodPes_cpd() As AggregateParameter 
            Get
                If _CodPes_cpd_W Is Nothing Then
                    _CodPes_cpd_W = TearOff.CodPes_cpd
                End If
                Return _CodPes_cpd_W
            End Get
        End Property

        Public ReadOnly Property Num_cpd() As AggregateParameter 
            Get
                If _Num_cpd_W Is Nothing Then
                    _Num_cpd_W = TearOff.Num_cpd
                End If
                Return _Num_cpd_W
            End Get
        End Property

        Public ReadOnly Property PorcProprietario_cpd() As AggregateParameter 
            Get
                If _PorcProprietario_cpd_W Is Nothing Then
                    ' The cache and the TearOff are independent here too: a TearOff read after
                    ' this one adds a second PorcProprietario_cpd aggregate.
                    _PorcProprietario_cpd_W = TearOff.PorcProprietario_cpd
                End If
                Return _PorcProprietario_cpd_W
            End Get
        End Property

        Public ReadOnly Property ValCustas_cpd() As AggregateParameter 
            Get
                If _ValCustas_cpd_W Is Nothing Then
                    _ValCustas_cpd_W = TearOff.ValCustas_cpd
                End If
                Return _ValCustas_cpd_W
            End Get
        End Property

        Public ReadOnly Property ValTxAdm_cpd() As AggregateParameter 
            Get
                If _ValTxAdm_cpd_W Is Nothing Then
                    _ValTxAdm_cpd_W = TearOff.ValTxAdm_cpd
                End If
                Return _ValTxAdm_cpd_W
            End Get
        End Property

        Public ReadOnly Property ValCPMF_cpd() As AggregateParameter 
            Get
                If _ValCPMF_cpd_W Is Nothing Then
                    _ValCPMF_cpd_W = TearOff.ValCPMF_cpd
                End If
                Return _ValCPMF_cpd_W
            End Get
        End Property

        Public ReadOnly Property Status_cpd() As AggregateParameter 
            Get
                If _Status_cpd_W Is Nothing Then
                    _Status_cpd_W = TearOff.Status_cpd
                End If
                Return _Status_cpd_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cpd() As AggregateParameter 
            Get
                If _UsrCad_cpd_W Is Nothing Then
                    ' UsrCad_cpd's cached aggregate stays in _UsrCad_cpd_W until
                    ' AggregateClauseReset sets it back to Nothing.
                    _UsrCad_cpd_W = TearOff.UsrCad_cpd
                End If
                Return _UsrCad_cpd_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cpd() As AggregateParameter 
            Get
                If _DataCad_cpd_W Is Nothing Then
                    _DataCad_cpd_W = TearOff.DataCad_cpd
                End If
                Return _DataCad_cpd_W
            End Get
        End Property

        Public ReadOnly Property DataRepasse_cpd() As AggregateParameter 
            Get
                If _DataRepasse_cpd_W Is Nothing Then
                    _DataRepasse_cpd_W = TearOff.DataRepasse_cpd
                End If
                Return _DataRepasse_cpd_W
            End Get
        End Property

        Public ReadOnly Property PossuiDiaRepasse_cpd() As AggregateParameter 
            Get
                If _PossuiDiaRepasse_cpd_W Is Nothing Then
                    _PossuiDiaRepasse_cpd_W = TearOff.PossuiDiaRepasse_cpd
                End If
                Return _PossuiDiaRepasse_cpd_W
            End Get
        End Property

        Public ReadOnly Property HistLancRec_cpd() As AggregateParameter 
            Get
                If _HistLancRec_cpd_W Is Nothing Then
                    _HistLancRec_cpd_W = TearOff.HistLancRec_cpd
                End If
                Return _HistLancRec_cpd_W
            End Get
        End Property

        Public ReadOnly Property CapRepasse_cpd() As AggregateParameter 
            Get
                If _CapRepasse_cpd_W Is Nothing Then
                    _CapRepasse_cpd_W = TearOff.CapRepasse_cpd
                End If
                Return _CapRepasse_cpd_W
            End Get
        End Property

        Public ReadOnly Property Complemento_cpd() As AggregateParameter 
            Get
                If _Complemento_cpd_W Is Nothing Then
                    _Complemento_cpd_W = TearOff.Complemento_cpd
                End If
                Return _Complemento_cpd_W
            End Get
        End Property

        Public ReadOnly Property PorcTaxaAdm_cpd() As AggregateParameter 
            Get
                If _PorcTaxaAdm_cpd_W Is Nothing Then
                    _PorcTaxaAdm_cpd_W = TearOff.PorcTaxaAdm_cpd
                End If
                Return _PorcTaxaAdm_cpd_W
            End Get
        End Property

        Public ReadOnly Property TipoLanc_cpd() As AggregateParameter 
            Get
                If _TipoLanc_cpd_W Is Nothing Then
                    _TipoLanc_cpd_W = TearOff.TipoLanc_cpd
                End If
                Return _TipoLanc_cpd_W
            End Get
        End Property

        Public ReadOnly Property ValImposto_cpd() As AggregateParameter 
            Get
                If _ValImposto_cpd_W Is Nothing Then
                    _ValImposto_cpd_W = TearOff.ValImposto_cpd
                End If
                Return _ValImposto_cpd_W
            End Get
        End Property

        Public ReadOnly Property EmpresaBanco_cpd() As AggregateParameter 
            Get
                If _EmpresaBanco_cpd_W Is Nothing Then
                    _EmpresaBanco_cpd_W = TearOff.EmpresaBanco_cpd
                End If
                Return _EmpresaBanco_cpd_W
            End Get
        End Property

        Public ReadOnly Property NumeroBanco_cpd() As AggregateParameter 
            Get
                If _NumeroBanco_cpd_W Is Nothing Then
                    _NumeroBanco_cpd_W = TearOff.NumeroBanco_cpd
                End If
                Return _NumeroBanco_cpd_W
            End Get
        End Property

        Public ReadOnly Property ContaBanco_cpd() As AggregateParameter 
            Get
                If _ContaBanco_cpd_W Is Nothing Then
                    _ContaBanco_cpd_W = TearOff.ContaBanco_cpd
                End If
                Return _ContaBanco_cpd_W
            End Get
        End Property

        Public ReadOnly Property NumCpda_cpd() As AggregateParameter 
            Get
                If _NumCpda_cpd_W Is Nothing Then
                    _NumCpda_cpd_W = TearOff.NumCpda_cpd
                End If
                Return _NumCpda_cpd_W
            End Get
        End Property

        Public ReadOnly Property CapTxAdm_cpd() As AggregateParameter 
            Get
                If _CapTxAdm_cpd_W Is Nothing Then
                    ' The last cached aggregate. After AggregateClauseReset, the next read adds a
                    ' fresh one to an empty list.
                    _CapTxAdm_cpd_W = TearOff.CapTxAdm_cpd
                End If
                Return _CapTxAdm_cpd_W
            End Get
        End Property

        Private _Empresa_cpd_W As AggregateParameter = Nothing
        Private _Prod_cpd_W As AggregateParameter = Nothing
        Private _NumPer_cpd_W As AggregateParameter = Nothing
        Private _CodPes_cpd_W As AggregateParameter = Nothing
        Private _Num_cpd_W As AggregateParameter = Nothing
        Private _PorcProprietario_cpd_W As AggregateParameter = Nothing
        Private _ValCustas_cpd_W As AggregateParameter = Nothing
        Private _ValTxAdm_cpd_W As AggregateParameter = Nothing
        Private _ValCPMF_cpd_W As AggregateParameter = Nothing
        Private _Status_cpd_W As AggregateParameter = Nothing
        Private _UsrCad_cpd_W As AggregateParameter = Nothing
        Private _DataCad_cpd_W As AggregateParameter = Nothing
        Private _DataRepasse_cpd_W As AggregateParameter = Nothing
        Private _PossuiDiaRepasse_cpd_W As AggregateParameter = Nothing
        Private _HistLancRec_cpd_W As AggregateParameter = Nothing
        Private _CapRepasse_cpd_W As AggregateParameter = Nothing
        Private _Complemento_cpd_W As AggregateParameter = Nothing
        Private _PorcTaxaAdm_cpd_W As AggregateParameter = Nothing
        Private _TipoLanc_cpd_W As AggregateParameter = Nothing
        Private _ValImposto_cpd_W As AggregateParameter = Nothing
        Private _EmpresaBanco_cpd_W As AggregateParameter = Nothing
        Private _NumeroBanco_cpd_W As AggregateParameter = Nothing
        Private _ContaBanco_cpd_W As AggregateParameter = Nothing
        Private _NumCpda_cpd_W As AggregateParameter = Nothing
        Private _CapTxAdm_cpd_W As AggregateParameter = Nothing
    
        ''' <summary>
        ''' Clears the cache and Query's aggregate list together, so the next read starts from
        ''' an empty list instead of adding beside old entries.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Empresa_cpd_W = Nothing
            Me._Prod_cpd_W = Nothing
            Me._NumPer_cpd_W = Nothing
            Me._CodPes_cpd_W = Nothing
            Me._Num_cpd_W = Nothing
            Me._PorcProprietario_cpd_W = Nothing
            Me._ValCustas_cpd_W = Nothing
            Me._ValTxAdm_cpd_W = Nothing
            Me._ValCPMF_cpd_W = Nothing
            Me._Status_cpd_W = Nothing
            Me._UsrCad_cpd_W = Nothing
            Me._DataCad_cpd_W = Nothing
            Me._DataRepasse_cpd_W = Nothing
            Me._PossuiDiaRepasse_cpd_W = Nothing
            Me._HistLancRec_cpd_W = Nothing
            Me._CapRepasse_cpd_W = Nothing
            Me._Complemento_cpd_W = Nothing
            Me._PorcTaxaAdm_cpd_W = Nothing
            Me._TipoLanc_cpd_W = Nothing
            Me._ValImposto_cpd_W = Nothing
            Me._EmpresaBanco_cpd_W = Nothing
            Me._NumeroBanco_cpd_W = Nothing
            Me._ContaBanco_cpd_W = Nothing
            Me._NumCpda_cpd_W = Nothing
            Me._CapTxAdm_cpd_W = Nothing
            ' FlushAggregateParameters empties Query's aggregate list, including entries added
            ' through TearOff, which this class never cached.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        ''' <summary>
        ''' Set once in the constructor from the entity passed in by the Aggregate property.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created once per entity, on first read.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                ' Built with Me, so the aggregates land in this entity's Query.
                _aggregateClause = New AggregateClause(Me)
            End If
    
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Aggregate is first read and never cleared in this class afterwards.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    #End Region	

    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    
        ' A new command is built on each call; nothing in this class keeps a reference to it.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass ()
        Dim ColumnsString As StringBuilder = New StringBuilder
        Dim ParametersString As StringBuilder = New StringBuilder
        
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Parameters are appended before the loop, which reads the column names back from them.
        ' The column list therefore follows CreateParameters exactly.
        CreateParameters(cmd)

        ' For '@Empresa_cpd' the loop appends '[Empresa_cpd],' and '?,'. After all 25 parameters,
        ' the column text ends in '[CapTxAdm_cpd],' and the marker text is 25 '?,' pairs.
        For Each p As UAUADODB.Parameter In cmd.Parameters
            ColumnsString.Append("[")
            ' Replace removes every '@' in the name, not only the leading one, so column names
            ' must not contain '@'.
            ColumnsString.Append(p.Name.Replace("@", ""))
            ColumnsString.Append("],")
            ' One ? per parameter, so the count of markers always equals the count of columns
            ' named.
            ParametersString.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from both lists. It needs at least
        ' one parameter, and CreateParameters always supplies 25.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, ColumnsString.ToString(0, ColumnsString.Length - 1), ParametersString.ToString(0, ParametersString.Length - 1))
        
        ' The command comes back with its parameters appended but no values set; the values are
        ' supplied outside this method.
        Return cmd
    
    End Function

    ''' <summary>
    ''' Appends the same 25 parameters as the insert, in the same order, and GetSQLUpdate writes
    ''' the text from that collection. Reordering CreateParameters therefore affects the update
    ''' as well.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
    
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass ()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        
        ' GetSQLUpdate receives the whole collection, key columns included. The SET and WHERE text
        ' it writes comes from the base class, not from this method.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        
        Return cmd
    
    End Function	

    ''' <summary>
    ''' Builds a DELETE restricted to the five key columns. Only their parameters are appended,
    ''' in the same order as in LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass ()

        ' Plain text command, like the insert and update.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        
        ' Only the five key parameters are appended. The other 20 columns take no part in the
        ' delete.
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.Empresa_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.Prod_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.NumPer_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.CodPes_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.Num_cpd)

        ' The declarations generated from the appended parameters start the command text, and
        ' the DELETE is appended after them, so this assignment must come before the next one.
        ' It also requires the key parameters to be appended already.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros (cmd)

        With cmd
            ' The WHERE predicate is the same base-class key predicate that LoadByPrimaryKey
            ' uses.
            .CommandText += "DELETE FROM [" &  Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        End With

        ' The text is the parameter declarations followed by the DELETE with the key predicate.
        Return cmd
    
    End Function	
	
    ''' <summary>
    ''' Appends all 25 parameters: the five key columns first, then the rest in property order.
    ''' The insert column list and its ? placeholders follow this sequence. Because ? markers
    ''' bind by position, values have to be supplied in exactly this order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd as UAUADODB.Command)
        
        ' Positions 1 to 5 are the key columns, in the same order as in LoadByPrimaryKey and
        ' GetDeleteCommand.
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.Empresa_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.Prod_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.NumPer_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.CodPes_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.Num_cpd)
        ' The non-key columns start here at position 6 and follow the property order down to
        ' CapTxAdm_cpd at position 25.
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.PorcProprietario_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.ValCustas_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.ValTxAdm_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.ValCPMF_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.Status_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.UsrCad_cpd)
        ' DataCad_cpd is at position 12 and DataRepasse_cpd at 13; the two required dates are
        ' neighbours in both the column list and the ? markers.
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.DataCad_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.DataRepasse_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.PossuiDiaRepasse_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.HistLancRec_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.CapRepasse_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.Complemento_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.PorcTaxaAdm_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.TipoLanc_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.ValImposto_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.EmpresaBanco_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.NumeroBanco_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.ContaBanco_cpd)
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.NumCpda_cpd)
        ' Position 25. Removing or moving any line in this method shifts every later column in the
        ' insert text and in the update's parameter collection.
        cmd.Parameters.Append(_CustasProprietarioDivisao.Parameters.CapTxAdm_cpd)
    
    End Sub
    
    ''' <summary>
    ''' Key column names in the order CodPes_cpd, Empresa_cpd, NumPer_cpd, Num_cpd, Prod_cpd.
    ''' This differs from the order Empresa_cpd, Prod_cpd, NumPer_cpd, CodPes_cpd, Num_cpd in
    ''' which LoadByPrimaryKey, GetDeleteCommand and CreateParameters append the key parameters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The strings equal the ColumnNames constants but are written here as literals, so
        ' changing a constant does not change this list.
        Return New String() {"CodPes_cpd", "Empresa_cpd", "NumPer_cpd", "Num_cpd", "Prod_cpd"}
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index. It always rewinds and then steps forward,
    ''' so each call costs Index moves, however close the current row already is. An Index of 0
    ''' or below lands on the first row. An Index equal to or above RowCount ends on the last
    ''' row. With RowCount = 5, Item(3) rewinds and moves 3 times to the fourth row, and
    ''' Item(7) moves 4 times, ending on row five.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        
        ' With no rows loaded, an Index of 0 or more takes this branch and a negative Index takes
        ' the Rewind branch below; both paths end with only a Rewind.
        If (Index >= Me.RowCount) Then
            
            Me.Rewind()
            
            ' Runs RowCount - 1 times, not Index times, so an out-of-range index never
            ' moves further than the last row. With no rows loaded the loop body never
            ' runs.
            For inc As Integer = 0 To (Me.RowCount - 2)
                ' With RowCount = 1 the bound is -1, so the loop does not run and the cursor stays
                ' on the only row after the Rewind.
                Me.MoveNext()
            Next
            
        Else
            ' Negative indexes are treated the same as 0.
            If (Index <= 0) Then
                ' Index 0 needs no move; the Rewind alone lands on the first row.
                Me.Rewind()
            Else
                
                Me.Rewind()
                
                ' Index moves from the first row reach the row at zero-based position Index;
                ' with Index = 1 that is one move, to the second row.
                For inc As Integer = 0 To Index - 1
                    ' Item(4) and Item(9) both end on row five when RowCount = 5: the first by
                    ' four moves here, the second by the bounded loop above.
                    Me.MoveNext()
                Next
                
            End If
        End If
        
    End Sub

    ''' <summary>
    ''' Created on first read, and Query.SetJoins is called only then. Later reads return the
    ''' same proxy, so SetJoins runs once per entity.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Query is given the same object this property returns, so later additions to the
                ' returned proxy are made to that object.
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Joins is first read; nothing in this class clears it later.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Wraps one JoinParameter held by Joins. Conditions live in the JoinParameter's
    ''' JoinConditions, keyed by column text. Two JoinClause objects over the same JoinParameter
    ''' therefore share conditions, even though each keeps its own cached fields.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' Every member reads and writes through this JoinParameter; the JoinClause itself
        ''' holds only caches.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' The JoinClause adds no state of its own beyond caches; every condition and result
            ' column lives on this JoinParameter.
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause, over the same JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The TearOff is built over the JoinParameter, not over this JoinClause, so it
                    ' reads and writes the shared JoinConditions directly.
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are stored on the JoinParameter, so every JoinClause over the same
        ''' alias sees them.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Example: AddResultColumn("Prod_cpd") on one JoinClause for alias 'B' shows up for
            ' any other JoinClause built over the same JoinParameter.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Clears result columns only. Join conditions and this JoinClause's cached fields stay
            ' as they are.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the shared conditions and sets the cached condition fields of this
        ''' JoinClause back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary is cleared first and then each cached field. Without the second step,
            ' a cached property would keep returning a condition no longer in JoinConditions.
            _joinparameter.JoinConditions.Clear()
            _Empresa_cpd_J = Nothing
            _Prod_cpd_J = Nothing
            _NumPer_cpd_J = Nothing
            _CodPes_cpd_J = Nothing
            _Num_cpd_J = Nothing
            _PorcProprietario_cpd_J = Nothing
            _ValCustas_cpd_J = Nothing
            _ValTxAdm_cpd_J = Nothing
            _ValCPMF_cpd_J = Nothing
            _Status_cpd_J = Nothing
            _UsrCad_cpd_J = Nothing
            _DataCad_cpd_J = Nothing
            _DataRepasse_cpd_J = Nothing
            _PossuiDiaRepasse_cpd_J = Nothing
            _HistLancRec_cpd_J = Nothing
            _CapRepasse_cpd_J = Nothing
            _Complemento_cpd_J = Nothing
            _PorcTaxaAdm_cpd_J = Nothing
            _TipoLanc_cpd_J = Nothing
            _ValImposto_cpd_J = Nothing
            _EmpresaBanco_cpd_J = Nothing
            _NumeroBanco_cpd_J = Nothing
            _ContaBanco_cpd_J = Nothing
            _NumCpda_cpd_J = Nothing
            _CapTxAdm_cpd_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the join condition for ColumnParameter's column, creating and registering it
        ''' only when its key is not yet present. Without FromJoinClause the key is the bare
        ''' column name; with one, the key is qualified by that clause's alias.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim condicao As JoinCondition
            Dim ColumnName = ""

            ' A Nothing FromJoinClause is the plain case; any JoinClause passed in only
            ' contributes its alias to the key.
            If (FromJoinClause Is Nothing) Then

                ' The bare name matches the keys used by TearOffJoinParameter, so
                ' AddJoinCondition(Nothing, Parameters.Prod_cpd) and TearOff.Prod_cpd return
                ' the same condition.
                ColumnName = ColumnParameter.Name.Replace("@", "")

            Else

                ' With alias 'B' and parameter '@Prod_cpd', the key is '[B].[Prod_cpd]'.
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"

            End If

            ' An existing condition is returned as it stands; nothing passed in this call
            ' alters it.
            If (_joinparameter.JoinConditions.ContainsKey(ColumnName)) Then
                condicao = _joinparameter.JoinConditions(ColumnName)
            Else
                ' The keys differ between the two branches, so '[B].[Prod_cpd]' and the bare
                ' 'Prod_cpd' can both exist in one JoinConditions as separate conditions.
                condicao = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condicao)
            End If
    
            ' The same object stays in the dictionary, so changes the caller makes to it are what
            ' the shared JoinParameter holds.
            Return condicao

        End Function        

        ''' <summary>
        ''' Cached per JoinClause instance. The first read creates or fetches the condition
        ''' through TearOff; later reads return that object without checking JoinConditions
        ''' again.
        ''' </summary>
        Public ReadOnly Property Empresa_cpd() as JoinCondition 
            Get
                If _Empresa_cpd_J Is Nothing Then
                    ' The cache belongs to this JoinClause alone. ClearJoinConditions on another
                    ' JoinClause over the same JoinParameter empties the dictionary but not this
                    ' field.
                    _Empresa_cpd_J = TearOff.Empresa_cpd
                End If
                Return _Empresa_cpd_J
            End Get
        End Property

        Public ReadOnly Property Prod_cpd() as JoinCondition 
            Get
                If _Prod_cpd_J Is Nothing Then
                    ' On first read TearOff either fetches the existing 'Prod_cpd' condition or
                    ' creates it, so this cache may hold a condition some other JoinClause
                    ' created.
                    _Prod_cpd_J = TearOff.Prod_cpd
                End If
                Return _Prod_cpd_J
            End Get
        End Property

        Public ReadOnly Property NumPer_cpd() as JoinCondition 
            Get
                If _NumPer_cpd_J Is Nothing Then
                    _NumPer_cpd_J = TearOff.NumPer_cpd
                End If
                Return _NumPer_cpd_J
            End Get
        End Property

        Public ReadOnly Property CodPes_cpd() as JoinCondition 
            Get
                If _CodPes_cpd_J Is Nothing Then
                    _CodPes_cpd_J = TearOff.CodPes_cpd
                End If
                Return _CodPes_cpd_J
            End Get
        End Property

        Public ReadOnly Property Num_cpd() as JoinCondition 
            Get
                If _Num_cpd_J Is Nothing Then
                    ' Num_cpd follows the same cache rule. Two JoinClause objects for one alias
                    ' each cache their own reference to the one shared condition.
                    _Num_cpd_J = TearOff.Num_cpd
                End If
                Return _Num_cpd_J
            End Get
        End Property

        Public ReadOnly Property PorcProprietario_cpd() as JoinCondition 
            Get
                If _PorcProprietario_cpd_J Is Nothing Then
                    _PorcProprietario_cpd_J = TearOff.PorcProprietario_cpd
                End If
                Return _PorcProprietario_cpd_J
            End Get
        End Property

        Public ReadOnly Property ValCustas_cpd() as JoinCondition 
            Get
                If _ValCustas_cpd_J Is Nothing Then
                    _ValCustas_cpd_J = TearOff.ValCustas_cpd
                End If
                Return _ValCustas_cpd_J
            End Get
        End Property

        Public ReadOnly Property ValTxAdm_cpd() as JoinCondition 
            Get
                If _ValTxAdm_cpd_J Is Nothing Then
                    _ValTxAdm_cpd_J = TearOff.ValTxAdm_cpd
                End If
                Return _ValTxAdm_cpd_J
            End Get
        End Property

        Public ReadOnly Property ValCPMF_cpd() as JoinCondition 
            Get
                If _ValCPMF_cpd_J Is Nothing Then
                    _ValCPMF_cpd_J = TearOff.ValCPMF_cpd
                End If
                Return _ValCPMF_cpd_J
            End Get
        End Property

        Public ReadOnly Property Status_cpd() as JoinCondition 
            Get
                If _Status_cpd_J Is Nothing Then
                    ' Status_cpd's condition is created through TearOff with Operand.Equal. The
                    ' cache keeps whichever object TearOff returned on the first read.
                    _Status_cpd_J = TearOff.Status_cpd
                End If
                Return _Status_cpd_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_cpd() as JoinCondition 
            Get
                If _UsrCad_cpd_J Is Nothing Then
                    _UsrCad_cpd_J = TearOff.UsrCad_cpd
                End If
                Return _UsrCad_cpd_J
            End Get
        End Property

        Public ReadOnly Property DataCad_cpd() as JoinCondition 
            Get
                If _DataCad_cpd_J Is Nothing Then
                    _DataCad_cpd_J = TearOff.DataCad_cpd
                End If
                Return _DataCad_cpd_J
            End Get
        End Property

        Public ReadOnly Property DataRepasse_cpd() as JoinCondition 
            Get
                If _DataRepasse_cpd_J Is Nothing Then
                    _DataRepasse_cpd_J = TearOff.DataRepasse_cpd
                End If
                Return _DataRepasse_cpd_J
            End Get
        End Property

        Public ReadOnly Property PossuiDiaRepasse_cpd() as JoinCondition 
            Get
                If _PossuiDiaRepasse_cpd_J Is Nothing Then
                    _PossuiDiaRepasse_cpd_J = TearOff.PossuiDiaRepasse_cpd
                End If
                Return _PossuiDiaRepasse_cpd_J
            End Get
        End Property

        Public ReadOnly Property HistLancRec_cpd() as JoinCondition 
            Get
                If _HistLancRec_cpd_J Is Nothing Then
                    _HistLancRec_cpd_J = TearOff.HistLancRec_cpd
                End If
                Return _HistLancRec_cpd_J
            End Get
        End Property

        Public ReadOnly Property CapRepasse_cpd() as JoinCondition 
            Get
                If _CapRepasse_cpd_J Is Nothing Then
                    _CapRepasse_cpd_J = TearOff.CapRepasse_cpd
                End If
                Return _CapRepasse_cpd_J
            End Get
        End Property

        Public ReadOnly Property Complemento_cpd() as JoinCondition 
            Get
                If _Complemento_cpd_J Is Nothing Then
                    _Complemento_cpd_J = TearOff.Complemento_cpd
                End If
                Return _Complemento_cpd_J
            End Get
        End Property

        Public ReadOnly Property PorcTaxaAdm_cpd() as JoinCondition 
            Get
                If _PorcTaxaAdm_cpd_J Is Nothing Then
                    _PorcTaxaAdm_cpd_J = TearOff.PorcTaxaAdm_cpd
                End If
                Return _PorcTaxaAdm_cpd_J
            End Get
        End Property

        Public ReadOnly Property TipoLanc_cpd() as JoinCondition 
            Get
                If _TipoLanc_cpd_J Is Nothing Then
                    _TipoLanc_cpd_J = TearOff.TipoLanc_cpd
                End If
                Return _TipoLanc_cpd_J
            End Get
        End Property

        Public ReadOnly Property ValImposto_cpd() as JoinCondition 
            Get
                If _ValImposto_cpd_J Is Nothing Then
                    _ValImposto_cpd_J = TearOff.ValImposto_cpd
                End If
                Return _ValImposto_cpd_J
            End Get
        End Property

        Public ReadOnly Property EmpresaBanco_cpd() as JoinCondition 
            Get
                If _EmpresaBanco_cpd_J Is Nothing Then
                    _EmpresaBanco_cpd_J = TearOff.EmpresaBanco_cpd
                End If
                Return _EmpresaBanco_cpd_J
            End Get
        End Property

        Public ReadOnly Property NumeroBanco_cpd() as JoinCondition 
            Get
                If _NumeroBanco_cpd_J Is Nothing Then
                    _NumeroBanco_cpd_J = TearOff.NumeroBanco_cpd
                End If
                Return _NumeroBanco_cpd_J
            End Get
        End Property

        Public ReadOnly Property ContaBanco_cpd() as JoinCondition 
            Get
                If _ContaBanco_cpd_J Is Nothing Then
                    _ContaBanco_cpd_J = TearOff.ContaBanco_cpd
                End If
                Return _ContaBanco_cpd_J
            End Get
        End Property

        Public ReadOnly Property NumCpda_cpd() as JoinCondition 
            Get
                If _NumCpda_cpd_J Is Nothing Then
                    _NumCpda_cpd_J = TearOff.NumCpda_cpd
                End If
                Return _NumCpda_cpd_J
            End Get
        End Property

        Public ReadOnly Property CapTxAdm_cpd() as JoinCondition 
            Get
                If _CapTxAdm_cpd_J Is Nothing Then
                    ' The last cached join property; ClearJoinConditions sets this field back to
                    ' Nothing along with the other 24.
                    _CapTxAdm_cpd_J = TearOff.CapTxAdm_cpd
                End If
                Return _CapTxAdm_cpd_J
            End Get
        End Property


        ''' <summary>
        ''' Each property looks up its column name in JoinConditions and creates the condition
        ''' only when it is absent, so repeated reads never add duplicates.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                ' Despite the parameter's name, the TearOff holds the JoinParameter, not a clause.
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property Empresa_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Empresa_cpd") Then
                        condicao = _clause.JoinConditions("Empresa_cpd")
                    Else
                        ' New conditions use Operand.Equal and carry the table name
                        ' CustasProprietarioDivisao in the last argument; AddJoinCondition on
                        ' JoinClause passes Nothing there instead.
                        condicao = New JoinCondition("Empresa_cpd", _CustasProprietarioDivisao.Parameters.Empresa_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Prod_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    ' The lookup key is the bare column name, the same key AddJoinCondition builds
                    ' when FromJoinClause is Nothing.
                    If _clause.JoinConditions.ContainsKey("Prod_cpd") Then
                        condicao = _clause.JoinConditions("Prod_cpd")
                    Else
                        ' Only Prod_cpd and its parameter differ from the Empresa_cpd case; every
                        ' other argument is the same for all 25 columns.
                        condicao = New JoinCondition("Prod_cpd", _CustasProprietarioDivisao.Parameters.Prod_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumPer_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumPer_cpd") Then
                        condicao = _clause.JoinConditions("NumPer_cpd")
                    Else
                        condicao = New JoinCondition("NumPer_cpd", _CustasProprietarioDivisao.Parameters.NumPer_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property CodPes_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodPes_cpd") Then
                        condicao = _clause.JoinConditions("CodPes_cpd")
                    Else
                        condicao = New JoinCondition("CodPes_cpd", _CustasProprietarioDivisao.Parameters.CodPes_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Num_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Num_cpd") Then
                        condicao = _clause.JoinConditions("Num_cpd")
                    Else
                        condicao = New JoinCondition("Num_cpd", _CustasProprietarioDivisao.Parameters.Num_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property PorcProprietario_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("PorcProprietario_cpd") Then
                        condicao = _clause.JoinConditions("PorcProprietario_cpd")
                    Else
                        ' A double column's join condition carries the double parameter
                        ' definition, so comparisons in the join use the same type as filters.
                        condicao = New JoinCondition("PorcProprietario_cpd", _CustasProprietarioDivisao.Parameters.PorcProprietario_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property ValCustas_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValCustas_cpd") Then
                        condicao = _clause.JoinConditions("ValCustas_cpd")
                    Else
                        condicao = New JoinCondition("ValCustas_cpd", _CustasProprietarioDivisao.Parameters.ValCustas_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property ValTxAdm_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValTxAdm_cpd") Then
                        condicao = _clause.JoinConditions("ValTxAdm_cpd")
                    Else
                        condicao = New JoinCondition("ValTxAdm_cpd", _CustasProprietarioDivisao.Parameters.ValTxAdm_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property ValCPMF_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValCPMF_cpd") Then
                        condicao = _clause.JoinConditions("ValCPMF_cpd")
                    Else
                        condicao = New JoinCondition("ValCPMF_cpd", _CustasProprietarioDivisao.Parameters.ValCPMF_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Status_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Status_cpd") Then
                        condicao = _clause.JoinConditions("Status_cpd")
                    Else
                        condicao = New JoinCondition("Status_cpd", _CustasProprietarioDivisao.Parameters.Status_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property UsrCad_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrCad_cpd") Then
                        condicao = _clause.JoinConditions("UsrCad_cpd")
                    Else
                        ' UsrCad_cpd's condition carries its VarChar 8 parameter, like its Where
                        ' and Aggregate counterparts.
                        condicao = New JoinCondition("UsrCad_cpd", _CustasProprietarioDivisao.Parameters.UsrCad_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property DataCad_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCad_cpd") Then
                        condicao = _clause.JoinConditions("DataCad_cpd")
                    Else
                        condicao = New JoinCondition("DataCad_cpd", _CustasProprietarioDivisao.Parameters.DataCad_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property DataRepasse_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataRepasse_cpd") Then
                        condicao = _clause.JoinConditions("DataRepasse_cpd")
                    Else
                        condicao = New JoinCondition("DataRepasse_cpd", _CustasProprietarioDivisao.Parameters.DataRepasse_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property PossuiDiaRepasse_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("PossuiDiaRepasse_cpd") Then
                        condicao = _clause.JoinConditions("PossuiDiaRepasse_cpd")
                    Else
                        condicao = New JoinCondition("PossuiDiaRepasse_cpd", _CustasProprietarioDivisao.Parameters.PossuiDiaRepasse_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property HistLancRec_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("HistLancRec_cpd") Then
                        condicao = _clause.JoinConditions("HistLancRec_cpd")
                    Else
                        condicao = New JoinCondition("HistLancRec_cpd", _CustasProprietarioDivisao.Parameters.HistLancRec_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property CapRepasse_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CapRepasse_cpd") Then
                        condicao = _clause.JoinConditions("CapRepasse_cpd")
                    Else
                        condicao = New JoinCondition("CapRepasse_cpd", _CustasProprietarioDivisao.Parameters.CapRepasse_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Complemento_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Complemento_cpd") Then
                        condicao = _clause.JoinConditions("Complemento_cpd")
                    Else
                        condicao = New JoinCondition("Complemento_cpd", _CustasProprietarioDivisao.Parameters.Complemento_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property PorcTaxaAdm_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("PorcTaxaAdm_cpd") Then
                        condicao = _clause.JoinConditions("PorcTaxaAdm_cpd")
                    Else
                        condicao = New JoinCondition("PorcTaxaAdm_cpd", _CustasProprietarioDivisao.Parameters.PorcTaxaAdm_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property TipoLanc_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("TipoLanc_cpd") Then
                        condicao = _clause.JoinConditions("TipoLanc_cpd")
                    Else
                        condicao = New JoinCondition("TipoLanc_cpd", _CustasProprietarioDivisao.Parameters.TipoLanc_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property ValImposto_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValImposto_cpd") Then
                        condicao = _clause.JoinConditions("ValImposto_cpd")
                    Else
                        condicao = New JoinCondition("ValImposto_cpd", _CustasProprietarioDivisao.Parameters.ValImposto_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property EmpresaBanco_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("EmpresaBanco_cpd") Then
                        condicao = _clause.JoinConditions("EmpresaBanco_cpd")
                    Else
                        condicao = New JoinCondition("EmpresaBanco_cpd", _CustasProprietarioDivisao.Parameters.EmpresaBanco_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumeroBanco_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumeroBanco_cpd") Then
                        condicao = _clause.JoinConditions("NumeroBanco_cpd")
                    Else
                        condicao = New JoinCondition("NumeroBanco_cpd", _CustasProprietarioDivisao.Parameters.NumeroBanco_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property ContaBanco_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ContaBanco_cpd") Then
                        condicao = _clause.JoinConditions("ContaBanco_cpd")
                    Else
                        condicao = New JoinCondition("ContaBanco_cpd", _CustasProprietarioDivisao.Parameters.ContaBanco_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumCpda_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumCpda_cpd") Then
                        condicao = _clause.JoinConditions("NumCpda_cpd")
                    Else
                        condicao = New JoinCondition("NumCpda_cpd", _CustasProprietarioDivisao.Parameters.NumCpda_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property CapTxAdm_cpd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CapTxAdm_cpd") Then
                        condicao = _clause.JoinConditions("CapTxAdm_cpd")
                    Else
                        ' The last TearOff join property. As with the others, a second read finds
                        ' 'CapTxAdm_cpd' in JoinConditions and returns that object.
                        condicao = New JoinCondition("CapTxAdm_cpd", _CustasProprietarioDivisao.Parameters.CapTxAdm_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisao")
                        _clause.AddJoinCondition(condicao)
                    End If
    
                    Return condicao
                End Get
            End Property


            ''' <summary>
            ''' Set in the constructor and never replaced, so the TearOff always writes to the
            ''' JoinParameter it was built over.
            ''' </summary>
            Private _clause as JoinParameter
        End Class

        Private _Empresa_cpd_J As JoinCondition = Nothing
        Private _Prod_cpd_J As JoinCondition = Nothing
        Private _NumPer_cpd_J As JoinCondition = Nothing
        Private _CodPes_cpd_J As JoinCondition = Nothing
        Private _Num_cpd_J As JoinCondition = Nothing
        Private _PorcProprietario_cpd_J As JoinCondition = Nothing
        Private _ValCustas_cpd_J As JoinCondition = Nothing
        Private _ValTxAdm_cpd_J As JoinCondition = Nothing
        Private _ValCPMF_cpd_J As JoinCondition = Nothing
        Private _Status_cpd_J As JoinCondition = Nothing
        Private _UsrCad_cpd_J As JoinCondition = Nothing
        Private _DataCad_cpd_J As JoinCondition = Nothing
        Private _DataRepasse_cpd_J As JoinCondition = Nothing
        Private _PossuiDiaRepasse_cpd_J As JoinCondition = Nothing
        Private _HistLancRec_cpd_J As JoinCondition = Nothing
        Private _CapRepasse_cpd_J As JoinCondition = Nothing
        Private _Complemento_cpd_J As JoinCondition = Nothing
        Private _PorcTaxaAdm_cpd_J As JoinCondition = Nothing
        Private _TipoLanc_cpd_J As JoinCondition = Nothing
        Private _ValImposto_cpd_J As JoinCondition = Nothing
        Private _EmpresaBanco_cpd_J As JoinCondition = Nothing
        Private _NumeroBanco_cpd_J As JoinCondition = Nothing
        Private _ContaBanco_cpd_J As JoinCondition = Nothing
        Private _NumCpda_cpd_J As JoinCondition = Nothing
        Private _CapTxAdm_cpd_J As JoinCondition = Nothing
        ''' <summary>
        ''' Shared with every other JoinClause built over the same JoinParameter, as JoinsProxy
        ''' builds a new JoinClause per read.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    
    End Class	

    ''' <summary>
    ''' The list of joins for this entity, handed to Query by the Joins property.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Sub New()
            ' Nothing is added to the base list here; aliases come from the base class.
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Returns Nothing for an alias that was never added. Otherwise it returns a new
        ''' JoinClause on every read, so fields cached in one returned JoinClause are not seen
        ''' through the next.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' The alias lookup uses the base class's Contains, so alias matching follows that
                ' class's comparison rules.
                If MyBase.Contains(JoinedAlias) Then
                    ' Example: reading Joins("B") twice yields two JoinClause objects whose
                    ' TearOff and cached fields start empty, while their conditions are the one
                    ' dictionary of alias 'B'.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get

        End Property

    End Class

    ''' <summary>
    ''' The single validation step shared by AddNew, Insert and Alter; it consists only of the
    ''' not-null check.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCustasProprietarioDivisaoInfo As CustasProprietarioDivisaoInfo)
        Try

            ' ValidaDadosNotNull does all the checking; any exception it throws passes through the
            ' Catch below untouched.
            ValidaDadosNotNull(objCustasProprietarioDivisaoInfo)

        Catch ex As Exception
            ' Throw without an argument rethrows with the original stack trace, so this Try
            ' block adds no handling of its own.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodPes_cpd As Integer, ByVal Empresa_cpd As Int16, ByVal NumPer_cpd As Integer, ByVal Num_cpd As Integer, ByVal Prod_cpd As Integer)
    End Sub

    ''' <summary>
    ''' Checks the four required values UsrCad_cpd, DataCad_cpd, DataRepasse_cpd and
    ''' CapRepasse_cpd. It throws one ExceptionValoresInvalidos that lists every missing value,
    ''' not just the first. Strings count as missing only when they are Nothing; an empty string
    ''' passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCustasProprietarioDivisaoInfo As CustasProprietarioDivisaoInfo)

        ' The list starts empty; only an empty list at the end means every required value is
        ' present.
        Dim sColumns As String = ""

        Try
            ' Reading the property of a Nothing Info throws NullReferenceException here, which the
            ' Catch passes on before any column is listed.
            If objCustasProprietarioDivisaoInfo.UsrCad_cpd Is Nothing Then
                sColumns = sColumns + "UsrCad_cpd,"
            End If
            ' A date equal to the value converted from this string counts as not filled in.
            If objCustasProprietarioDivisaoInfo.DataCad_cpd = CType("#12:00:00 AM#", Date) Then
                sColumns = sColumns + "DataCad_cpd,"
            End If
            ' The same converted date constant is used for both date checks, so DataCad_cpd and
            ' DataRepasse_cpd are judged alike.
            If objCustasProprietarioDivisaoInfo.DataRepasse_cpd = CType("#12:00:00 AM#", Date) Then
                sColumns = sColumns + "DataRepasse_cpd,"
            End If
            ' A Nothing CapRepasse_cpd is listed, but an empty string is not.
            If objCustasProprietarioDivisaoInfo.CapRepasse_cpd Is Nothing Then
                sColumns = sColumns + "CapRepasse_cpd,"
            End If

            ' The list keeps its trailing comma. With UsrCad_cpd and CapRepasse_cpd missing,
            ' the text passed is 'UsrCad_cpd,CapRepasse_cpd,'.
            If sColumns <> "" Then
                ' The exception gets an empty first argument and the column list as the second.
                ' With all four missing, the list is
                ' 'UsrCad_cpd,DataCad_cpd,DataRepasse_cpd,CapRepasse_cpd,'.
                Throw New ExceptionValoresInvalidos("", sColumns)
            End If

        Catch ex As Exception
            ' Rethrows the ExceptionValoresInvalidos or NullReferenceException above unchanged.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Stages the Info's values into the loaded rows; no Insert or Alter is called here. If a
    ''' loaded row already has the same key, that row is overwritten in place; otherwise a new
    ''' row is added. Validation runs first, so an Info missing a required value changes
    ''' nothing.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCustasProprietarioDivisaoInfo As CustasProprietarioDivisaoInfo)
        Try

            ' Runs before any lookup or AddNew. A Nothing Info or a missing required value leaves
            ' the cursor and the rows as they were.
            ValidaDados(objCustasProprietarioDivisaoInfo)

            ' With no rows loaded there is nothing to match, so a new row is added straight
            ' away.
            If MyBase.RowCount() <> 0 Then
                ' Looks for a loaded row with the Info's key. EOF afterwards means no match,
                ' and only then is a new row added. On a match, the found row becomes the
                ' target of every assignment below.
                MyBase.FindByPrimaryKey(objCustasProprietarioDivisaoInfo)
                ' Example: with three rows loaded and an Info whose key matches the second, EOF is
                ' False and the assignments below overwrite that row; with no match, EOF is True
                ' and a fourth row is added.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' No loaded rows means no FindByPrimaryKey call, so the cursor position before
                ' this method plays no part.
                MyBase.AddNew()
            End If
                    
            ' Key columns are written even on a matched row, where they already hold the same
            ' values.
            Me.Empresa_cpd = objCustasProprietarioDivisaoInfo.Empresa_cpd
            Me.Prod_cpd = objCustasProprietarioDivisaoInfo.Prod_cpd
            Me.NumPer_cpd = objCustasProprietarioDivisaoInfo.NumPer_cpd
            Me.CodPes_cpd = objCustasProprietarioDivisaoInfo.CodPes_cpd
            Me.Num_cpd = objCustasProprietarioDivisaoInfo.Num_cpd
            ' From here down the values go to whichever row the steps above made current, new or
            ' found.
            Me.PorcProprietario_cpd = objCustasProprietarioDivisaoInfo.PorcProprietario_cpd
            Me.ValCustas_cpd = objCustasProprietarioDivisaoInfo.ValCustas_cpd
            Me.ValTxAdm_cpd = objCustasProprietarioDivisaoInfo.ValTxAdm_cpd
            Me.ValCPMF_cpd = objCustasProprietarioDivisaoInfo.ValCPMF_cpd
            Me.Status_cpd = objCustasProprietarioDivisaoInfo.Status_cpd
            ' UsrCad_cpd has already passed the Nothing check in ValidaDados, so it is copied
            ' as a value.
            Me.UsrCad_cpd = objCustasProprietarioDivisaoInfo.UsrCad_cpd
            ' Both dates were compared against the unset value in ValidaDados before reaching
            ' here.
            Me.DataCad_cpd = objCustasProprietarioDivisaoInfo.DataCad_cpd
            Me.DataRepasse_cpd = objCustasProprietarioDivisaoInfo.DataRepasse_cpd
            ' PossuiDiaRepasse_cpd closes the run of columns copied without a null test.
            Me.PossuiDiaRepasse_cpd = objCustasProprietarioDivisaoInfo.PossuiDiaRepasse_cpd
            ' Optional columns carry a null from the Info through, instead of copying the
            ' Info's default value. The columns written without this test are always stored as
            ' values.
            If objCustasProprietarioDivisaoInfo.IsColumnNull(objCustasProprietarioDivisaoInfo.ColumnNames.HistLancRec_cpd) Then
                ' The column name comes from the Info's ColumnNames and is handed to this entity's
                ' SetColumnNull, so both classes must use the same spellings.
                Me.SetColumnNull(objCustasProprietarioDivisaoInfo.ColumnNames.HistLancRec_cpd)
            Else
                Me.HistLancRec_cpd = objCustasProprietarioDivisaoInfo.HistLancRec_cpd
            End If
            ' CapRepasse_cpd has no null test here; ValidaDados has already rejected an Info
            ' where it is Nothing.
            Me.CapRepasse_cpd = objCustasProprietarioDivisaoInfo.CapRepasse_cpd
            If objCustasProprietarioDivisaoInfo.IsColumnNull(objCustasProprietarioDivisaoInfo.ColumnNames.Complemento_cpd) Then
                Me.SetColumnNull(objCustasProprietarioDivisaoInfo.ColumnNames.Complemento_cpd)
            Else
                ' Example: an Info whose Complemento_cpd is null gets a null column here even on a
                ' matched row that held text before.
                Me.Complemento_cpd = objCustasProprietarioDivisaoInfo.Complemento_cpd
            End If
            ' PorcTaxaAdm_cpd and ValImposto_cpd have no null test and are always copied as
            ' values.
            Me.PorcTaxaAdm_cpd = objCustasProprietarioDivisaoInfo.PorcTaxaAdm_cpd
            If objCustasProprietarioDivisaoInfo.IsColumnNull(objCustasProprietarioDivisaoInfo.ColumnNames.TipoLanc_cpd) Then
                Me.SetColumnNull(objCustasProprietarioDivisaoInfo.ColumnNames.TipoLanc_cpd)
            Else
                ' TipoLanc_cpd is copied only when the Info reports a value; a null Info column
                ' gives a null in the row.
                Me.TipoLanc_cpd = objCustasProprietarioDivisaoInfo.TipoLanc_cpd
            End If
            Me.ValImposto_cpd = objCustasProprietarioDivisaoInfo.ValImposto_cpd
            If objCustasProprietarioDivisaoInfo.IsColumnNull(objCustasProprietarioDivisaoInfo.ColumnNames.EmpresaBanco_cpd) Then
                Me.SetColumnNull(objCustasProprietarioDivisaoInfo.ColumnNames.EmpresaBanco_cpd)
            Else
                ' EmpresaBanco_cpd and NumeroBanco_cpd each get their own null test, so one may be
                ' null while the other holds a value.
                Me.EmpresaBanco_cpd = objCustasProprietarioDivisaoInfo.EmpresaBanco_cpd
            End If
            If objCustasProprietarioDivisaoInfo.IsColumnNull(objCustasProprietarioDivisaoInfo.ColumnNames.NumeroBanco_cpd) Then
                Me.SetColumnNull(objCustasProprietarioDivisaoInfo.ColumnNames.NumeroBanco_cpd)
            Else
                Me.NumeroBanco_cpd = objCustasProprietarioDivisaoInfo.NumeroBanco_cpd
            End If
            If objCustasProprietarioDivisaoInfo.IsColumnNull(objCustasProprietarioDivisaoInfo.ColumnNames.ContaBanco_cpd) Then
                Me.SetColumnNull(objCustasProprietarioDivisaoInfo.ColumnNames.ContaBanco_cpd)
            Else
                ' A non-null ContaBanco_cpd is copied through the typed setter without a length
                ' check.
                Me.ContaBanco_cpd = objCustasProprietarioDivisaoInfo.ContaBanco_cpd
            End If
            If objCustasProprietarioDivisaoInfo.IsColumnNull(objCustasProprietarioDivisaoInfo.ColumnNames.NumCpda_cpd) Then
                Me.SetColumnNull(objCustasProprietarioDivisaoInfo.ColumnNames.NumCpda_cpd)
            Else
                Me.NumCpda_cpd = objCustasProprietarioDivisaoInfo.NumCpda_cpd
            End If
            If objCustasProprietarioDivisaoInfo.IsColumnNull(objCustasProprietarioDivisaoInfo.ColumnNames.CapTxAdm_cpd) Then
                Me.SetColumnNull(objCustasProprietarioDivisaoInfo.ColumnNames.CapTxAdm_cpd)
            Else
                ' The last column written. After this, the row holds every value from the Info,
                ' but nothing has been saved.
                Me.CapTxAdm_cpd = objCustasProprietarioDivisaoInfo.CapTxAdm_cpd
            End If

        Catch ex As Exception
            ' Rethrown as is. Assignments made before the failure stay on the current row, since
            ' nothing here undoes them.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates before handing the Info to the base insert, so an Info lacking a required
    ''' value never reaches it.
    ''' </summary>
    Public Sub Insert(ByVal objCustasProprietarioDivisaoInfo As CustasProprietarioDivisaoInfo)
        Try

            ValidaDados(objCustasProprietarioDivisaoInfo)
            ' Reached only if ValidaDados did not throw; the base Insert receives the same Info
            ' object.
            MyBase.Insert(objCustasProprietarioDivisaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert, run before the base update.
    ''' </summary>
    Public Sub Alter(ByVal objCustasProprietarioDivisaoInfo As CustasProprietarioDivisaoInfo)
        Try

            ValidaDados(objCustasProprietarioDivisaoInfo)
            ' The Info reaches the base Alter only after the same four required values have been
            ' checked.
            MyBase.Alter(objCustasProprietarioDivisaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Parameters come in the order CodPes_cpd, Empresa_cpd, NumPer_cpd, Num_cpd, Prod_cpd, not
    ''' the order of the properties; positional callers must follow it. Empresa_cpd is Int16 to
    ''' match the Short property.
    ''' </summary>
    Public Sub Delete(ByVal CodPes_cpd As Integer, ByVal Empresa_cpd As Int16, ByVal NumPer_cpd As Integer, ByVal Num_cpd As Integer, ByVal Prod_cpd As Integer)
        Try

            ' Called with the arguments in their own order, the same order in which Delete
            ' receives them.
            ValidaDELETE(CodPes_cpd, Empresa_cpd, NumPer_cpd, Num_cpd, Prod_cpd)
                
            ' Only the key fields are set and the rest keep their defaults. That is enough,
            ' because Delete(Info) reads only the key.
            Dim objCustasProprietarioDivisaoInfo As CustasProprietarioDivisaoInfo = New CustasProprietarioDivisaoInfo
                
            objCustasProprietarioDivisaoInfo.Empresa_cpd = Empresa_cpd
            objCustasProprietarioDivisaoInfo.Prod_cpd = Prod_cpd
            objCustasProprietarioDivisaoInfo.NumPer_cpd = NumPer_cpd
            objCustasProprietarioDivisaoInfo.CodPes_cpd = CodPes_cpd
            objCustasProprietarioDivisaoInfo.Num_cpd = Num_cpd
            ' Delegates to the Info overload, so both Delete forms share the database delete and
            ' the removal from the loaded rows.
            Delete(objCustasProprietarioDivisaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row with the Info's key through the base class. When rows are loaded, it
    ''' also removes the same row from them. Only the five key fields of the Info are read in
    ''' this method.
    ''' </summary>
    Public Sub Delete(ByVal objCustasProprietarioDivisaoInfo As CustasProprietarioDivisaoInfo)

        Dim objCustasProprietarioDivisao As New CustasProprietarioDivisao

        Try

            ' The five key values are read from the Info and passed in ValidaDELETE's argument
            ' order, CodPes_cpd first.
            ValidaDELETE(objCustasProprietarioDivisaoInfo.CodPes_cpd, objCustasProprietarioDivisaoInfo.Empresa_cpd, objCustasProprietarioDivisaoInfo.NumPer_cpd, objCustasProprietarioDivisaoInfo.Num_cpd, objCustasProprietarioDivisaoInfo.Prod_cpd)
                                
            ' Runs before the local removal, so if it throws, the loaded rows stay untouched.
            MyBase.Delete(objCustasProprietarioDivisaoInfo)
                
            ' With no rows loaded, only the base delete takes effect.
            If MyBase.RowCount() <> 0 Then

                ' FindByPrimaryKey moves the cursor, so the caller's position and filter are
                ' saved here and restored after the removal.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A fresh Info holding only the five key values is used for the lookup.
                Dim pk As New CustasProprietarioDivisaoInfo()
                                    
                pk.Empresa_cpd = objCustasProprietarioDivisaoInfo.Empresa_cpd
                pk.Prod_cpd = objCustasProprietarioDivisaoInfo.Prod_cpd
                pk.NumPer_cpd = objCustasProprietarioDivisaoInfo.NumPer_cpd
                pk.CodPes_cpd = objCustasProprietarioDivisaoInfo.CodPes_cpd
                pk.Num_cpd = objCustasProprietarioDivisaoInfo.Num_cpd
                
                ' Positions the cursor on the loaded row with these keys, or leaves the view at
                ' EOF, which the next test reads.
                MyBase.FindByPrimaryKey(pk)

                ' EOF means the row was not among the loaded ones; then only the base delete
                ' has taken effect.
                If Not Me.DefaultView.EOF Then
                    ' Both calls act on the current row only, which is the one
                    ' FindByPrimaryKey has just positioned.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Runs right after the view's delete, while that row is still the current one,
                    ' so both calls act on the same row.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Restores the saved position and filter whether or not the row was found.
                MyBase.RestaurarPosicaoFiltro()
                
            End If

        Catch ex As Exception
            ' Passes on any failure from the base delete or from the lookup and removal. If the
            ' failure happens after ArmazenarPosicaoEFiltro, RestaurarPosicaoFiltro is not
            ' reached.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new CustasProprietarioDivisaoInfo. The Info is returned
    ''' even when no row is current, and then holds only its own default values.
    ''' </summary>
    Public Function GetInfoData() As CustasProprietarioDivisaoInfo
        
        ' Built before the row test, so the caller receives an Info object in every case, never
        ' Nothing.
        Dim objCustasProprietarioDivisaoInfo As New CustasProprietarioDivisaoInfo()

        ' The copy is skipped when BOF or EOF is true, which ADO reports when there is no
        ' current row.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            
            ' Key and required columns are read with the typed getters without a null test.
            objCustasProprietarioDivisaoInfo.Empresa_cpd = Me.Empresa_cpd
            ' The key columns are copied in the same order as in CreateParameters, Empresa_cpd
            ' first.
            objCustasProprietarioDivisaoInfo.Prod_cpd = Me.Prod_cpd
            objCustasProprietarioDivisaoInfo.NumPer_cpd = Me.NumPer_cpd
            objCustasProprietarioDivisaoInfo.CodPes_cpd = Me.CodPes_cpd
            objCustasProprietarioDivisaoInfo.Num_cpd = Me.Num_cpd
            objCustasProprietarioDivisaoInfo.PorcProprietario_cpd = Me.PorcProprietario_cpd
            objCustasProprietarioDivisaoInfo.ValCustas_cpd = Me.ValCustas_cpd
            objCustasProprietarioDivisaoInfo.ValTxAdm_cpd = Me.ValTxAdm_cpd
            objCustasProprietarioDivisaoInfo.ValCPMF_cpd = Me.ValCPMF_cpd
            objCustasProprietarioDivisaoInfo.Status_cpd = Me.Status_cpd
            objCustasProprietarioDivisaoInfo.UsrCad_cpd = Me.UsrCad_cpd
            ' The two required dates come straight from the typed getters; their values on a null
            ' column depend on GetDateTime.
            objCustasProprietarioDivisaoInfo.DataCad_cpd = Me.DataCad_cpd
            objCustasProprietarioDivisaoInfo.DataRepasse_cpd = Me.DataRepasse_cpd
            objCustasProprietarioDivisaoInfo.PossuiDiaRepasse_cpd = Me.PossuiDiaRepasse_cpd
            ' For a null optional column the Info field is not assigned and keeps the Info's
            ' default.
            If Not MyBase.IsColumnNull("HistLancRec_cpd") Then
                ' Example: a row whose HistLancRec_cpd is null leaves the Info's HistLancRec_cpd
                ' untouched, so the caller sees whatever the new Info held by default.
                objCustasProprietarioDivisaoInfo.HistLancRec_cpd = Me.HistLancRec_cpd
            End If
            ' CapRepasse_cpd, PorcTaxaAdm_cpd and ValImposto_cpd are copied without a null
            ' test, like the columns above.
            objCustasProprietarioDivisaoInfo.CapRepasse_cpd = Me.CapRepasse_cpd
            If Not MyBase.IsColumnNull("Complemento_cpd") Then
                objCustasProprietarioDivisaoInfo.Complemento_cpd = Me.Complemento_cpd
            End If
            objCustasProprietarioDivisaoInfo.PorcTaxaAdm_cpd = Me.PorcTaxaAdm_cpd
            If Not MyBase.IsColumnNull("TipoLanc_cpd") Then
                ' TipoLanc_cpd is assigned only when the column holds a value, matching the null
                ' test AddNew applies in the other direction.
                objCustasProprietarioDivisaoInfo.TipoLanc_cpd = Me.TipoLanc_cpd
            End If
            objCustasProprietarioDivisaoInfo.ValImposto_cpd = Me.ValImposto_cpd
            If Not MyBase.IsColumnNull("EmpresaBanco_cpd") Then
                objCustasProprietarioDivisaoInfo.EmpresaBanco_cpd = Me.EmpresaBanco_cpd
            End If
            If Not MyBase.IsColumnNull("NumeroBanco_cpd") Then
                ' NumeroBanco_cpd and EmpresaBanco_cpd are tested separately, so each keeps its
                ' own null state in the Info.
                objCustasProprietarioDivisaoInfo.NumeroBanco_cpd = Me.NumeroBanco_cpd
            End If
            If Not MyBase.IsColumnNull("ContaBanco_cpd") Then
                objCustasProprietarioDivisaoInfo.ContaBanco_cpd = Me.ContaBanco_cpd
            End If
            If Not MyBase.IsColumnNull("NumCpda_cpd") Then
                objCustasProprietarioDivisaoInfo.NumCpda_cpd = Me.NumCpda_cpd
            End If
            If Not MyBase.IsColumnNull("CapTxAdm_cpd") Then
                ' The last optional column. AddNew on another entity can take this Info back with
                ' the same null handling.
                objCustasProprietarioDivisaoInfo.CapTxAdm_cpd = Me.CapTxAdm_cpd
            End If

        End If

        ' The same object created at the top, filled or not.
        Return objCustasProprietarioDivisaoInfo 
        
    End Function

    ''' <summary>
    ''' ColumnNames is marked ComVisible(False) and holds only Const fields. This ComClass
    ''' repeats the same names as read-only properties for COM.
    ''' </summary>
    <ComClass()>
    Public Class CustasProprietarioDivisaoColumnNames
        
        Public ReadOnly Property Empresa_cpd() As String
            Get
                ' Each getter returns the matching Const from ColumnNames, so the two classes
                ' cannot disagree on a name.
                Return _CustasProprietarioDivisao.ColumnNames.Empresa_cpd
            End Get
        End Property
        Public ReadOnly Property Prod_cpd() As String
            Get
                Return _CustasProprietarioDivisao.ColumnNames.Prod_cpd
            End Get
        End Property
        Public ReadOnly Property NumPer_cpd() As String
            Get
                Return _CustasProprietarioDivisao.ColumnNames.NumPer_cpd
            End Get
        End Property
        Public ReadOnly Property CodPes_cpd() As String
            Get
                Return _CustasProprietarioDivisao.ColumnNames.CodPes_cpd
            End Get
        End Property
        Public ReadOnly Property Num_cpd() As String
            Get
                Return _CustasProprietarioDivisao.ColumnNames.Num_cpd
            End Get
        End Property
        Public ReadOnly Property PorcProprietario_cpd() As String
            Get
                ' Like the other 24 getters, this one returns a Const string, so the same text
                ' comes back on every read.
                Return _CustasProprietarioDivisao.ColumnNames.PorcProprietario_cpd
            End Get
        End Property
        Public ReadOnly Property ValCustas_cpd() As String
            Get
                Return _CustasProprietarioDivisao.ColumnNames.ValCustas_cpd
            End Get
        End Property
        Public ReadOnly Property ValTxAdm_cpd() As String
            Get
                Return _CustasProprietarioDivisao.ColumnNames.ValTxAdm_cpd
            End Get
        End Property
        Public ReadOnly Property ValCPMF_cpd() As String
            Get
                Return _CustasProprietarioDivisao.ColumnNames.ValCPMF_cpd
            End Get
        End Property
        Public ReadOnly Property Status_cpd() As String
            Get
                Return _CustasProprietarioDivisao.ColumnNames.Status_cpd
            End Get
        End Property
        Public ReadOnly Property UsrCad_cpd() As String
            Get
                Return _CustasProprietarioDivisao.ColumnNames.UsrCad_cpd
            End Get
        End Property
        Public ReadOnly Property DataCad_cpd() As String
            Get
                Return _CustasProprietarioDivisao.ColumnNames.DataCad_cpd
            End Get
        End Property
        Public ReadOnly Property DataRepasse_cpd() As String
            Get
                Return _CustasProprietarioDivisao.ColumnNames.DataRepasse_cpd
            End Get
        End Property
        Public ReadOnly Property PossuiDiaRepasse_cpd() As String
            Get
                Return _CustasProprietarioDivisao.ColumnNames.PossuiDiaRepasse_cpd
            End Get
        End Property
        Public ReadOnly Property HistLancRec_cpd() As String
            Get
                Return _CustasProprietarioDivisao.ColumnNames.HistLancRec_cpd
            End Get
        End Property
        Public ReadOnly Property CapRepasse_cpd() As String
            Get
                Return _CustasProprietarioDivisao.ColumnNames.CapRepasse_cpd
            End Get
        End Property
        Public ReadOnly Property Complemento_cpd() As String
            Get
                Return _CustasProprietarioDivisao.ColumnNames.Complemento_cpd
            End Get
        End Property
        Public ReadOnly Property PorcTaxaAdm_cpd() As String
            Get
                Return _CustasProprietarioDivisao.ColumnNames.PorcTaxaAdm_cpd
            End Get
        End Property
        Public ReadOnly Property TipoLanc_cpd() As String
            Get
                Return _CustasProprietarioDivisao.ColumnNames.TipoLanc_cpd
            End Get
        End Property
        Public ReadOnly Property ValImposto_cpd() As String
            Get
                Return _CustasProprietarioDivisao.ColumnNames.ValImposto_cpd
            End Get
        End Property
        Public ReadOnly Property EmpresaBanco_cpd() As String
            Get
                Return _CustasProprietarioDivisao.ColumnNames.EmpresaBanco_cpd
            End Get
        End Property
        Public ReadOnly Property NumeroBanco_cpd() As String
            Get
                Return _CustasProprietarioDivisao.ColumnNames.NumeroBanco_cpd
            End Get
        End Property
        Public ReadOnly Property ContaBanco_cpd() As String
            Get
                Return _CustasProprietarioDivisao.ColumnNames.ContaBanco_cpd
            End Get
        End Property
        Public ReadOnly Property NumCpda_cpd() As String
            Get
                Return _CustasProprietarioDivisao.ColumnNames.NumCpda_cpd
            End Get
        End Property
        Public ReadOnly Property CapTxAdm_cpd() As String
            Get
                ' The last of the 25 getters, in the same order as the ColumnNames constants.
                Return _CustasProprietarioDivisao.ColumnNames.CapTxAdm_cpd
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column names used by filters, aggregates, joins and null checks. They equal the
    ''' parameter names without '@' and the strings in GetPrimaryKeyFields.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        
        ''' <summary>
        ''' Each value equals the parameter name minus '@', which AddJoinCondition relies on when it
        ''' builds a key from a Parameter and TearOffJoinParameter looks it up by the bare name.
        ''' </summary>
        Public Const Empresa_cpd As String = "Empresa_cpd"
        Public Const Prod_cpd As String = "Prod_cpd"
        Public Const NumPer_cpd As String = "NumPer_cpd"
        Public Const CodPes_cpd As String = "CodPes_cpd"
        Public Const Num_cpd As String = "Num_cpd"
        Public Const PorcProprietario_cpd As String = "PorcProprietario_cpd"
        Public Const ValCustas_cpd As String = "ValCustas_cpd"
        Public Const ValTxAdm_cpd As String = "ValTxAdm_cpd"
        Public Const ValCPMF_cpd As String = "ValCPMF_cpd"
        Public Const Status_cpd As String = "Status_cpd"
        ''' <summary>
        ''' UsrCad_cpd, DataCad_cpd, DataRepasse_cpd and CapRepasse_cpd are the names
        ''' ValidaDadosNotNull may put into its exception text.
        ''' </summary>
        Public Const UsrCad_cpd As String = "UsrCad_cpd"
        Public Const DataCad_cpd As String = "DataCad_cpd"
        Public Const DataRepasse_cpd As String = "DataRepasse_cpd"
        Public Const PossuiDiaRepasse_cpd As String = "PossuiDiaRepasse_cpd"
        Public Const HistLancRec_cpd As String = "HistLancRec_cpd"
        Public Const CapRepasse_cpd As String = "CapRepasse_cpd"
        Public Const Complemento_cpd As String = "Complemento_cpd"
        Public Const PorcTaxaAdm_cpd As String = "PorcTaxaAdm_cpd"
        Public Const TipoLanc_cpd As String = "TipoLanc_cpd"
        Public Const ValImposto_cpd As String = "ValImposto_cpd"
        Public Const EmpresaBanco_cpd As String = "EmpresaBanco_cpd"
        Public Const NumeroBanco_cpd As String = "NumeroBanco_cpd"
        Public Const ContaBanco_cpd As String = "ContaBanco_cpd"
        Public Const NumCpda_cpd As String = "NumCpda_cpd"
        ''' <summary>
        ''' The last of the 25 constants; the order follows the properties and CreateParameters.
        ''' </summary>
        Public Const CapTxAdm_cpd As String = "CapTxAdm_cpd"
    End Class	
End Class
