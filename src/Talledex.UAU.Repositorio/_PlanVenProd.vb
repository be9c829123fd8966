' Maps rows of the PlanVenProd table onto an ADO recordset held by the base SqlClientEntity, with
' typed and string accessors for the current row. Rows come in through LoadAll or
' LoadByPrimaryKey. PlanVenProdInfo objects come in through AddNew, Insert, Alter and Delete, and
' leave through GetInfoData. The insert, update and delete commands all draw their parameters from
' one fixed list in table column order, so column names, "?" markers and bound values stay aligned
' by position. The nested WhereClause, AggregateClause and JoinsProxy/JoinClause types write
' conditions into the entity's Query. Those conditions build up across reads until
' WhereClauseReset, AggregateClauseReset or ClearJoinConditions is called.
#Region "Namespaces"
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
#End Region

''' <summary>
''' Base entity for the PlanVenProd table, meant to be subclassed. A row is identified by eight
''' key columns: Empresa_pv, Obra_pv, Mes_pv, Prod_pv, Contrato_pv, Plano_pv, NVen_pv and
''' DtVen_pv. The other eleven columns are data. The Where, Aggregate and Joins helpers below
''' add conditions to the base class's shared Query object.
''' </summary>
Public MustInherit Class _PlanVenProd
    Inherits SqlClientEntity

    ''' <summary>
    ''' One slot per column. Each typed property passes its slot to GetField together with the
    ''' literal column name.
    ''' </summary>
    Private fields As New MyFields
    ''' <summary>
    ''' These three stay Nothing until Where, Aggregate or Joins is first read. Each is then
    ''' created once per entity and reused.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Filled by ColumnNamesCOM on the first call and kept for the rest of the entity's life.
    ''' Nothing in this class sets it back to Nothing.
    ''' </summary>
    Private _colNamesCOM As PlanVenProdColumnNames

    ''' <summary>
    ''' Every statement-building method reads Me.QuerySource at the moment it runs, not a copy taken
    ''' here. A subclass that assigns QuerySource after this constructor therefore changes the table
    ''' name for the loads, the insert, the delete and the where tear-offs alike.
    ''' </summary>
    Public Sub New()
        ' QuerySource names the table for every statement built in this class. The key lookup,
        ' insert and delete wrap it in brackets.
        Me.QuerySource = "PlanVenProd"
    End Sub

    ''' <summary>
    ''' Adds an empty row through the base class. The AddNew(PlanVenProdInfo) overload calls
    ''' MyBase.AddNew directly, not this method, so a subclass override of this parameterless AddNew
    ''' is not reached from that path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table. No filter or parameters are applied, so the result size is
    ''' bounded only by the table.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' No parameter list is needed because the statement has no markers to bind, so LoadFromSql
        ' is given Nothing.
        Dim params As ListDictionary = Nothing
        ' The table name goes in here without the square brackets that LoadByPrimaryKey,
        ' GetInsertCommand and GetDeleteCommand put around it.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the single row that matches all eight key values. The arguments arrive in
    ''' alphabetical order, but the parameters are added below in table column order, which is
    ''' the same order GetDeleteCommand and CreateParameters use.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Contrato_pv As Integer, ByVal DtVen_pv As DateTime, ByVal Empresa_pv As Short, ByVal Mes_pv As DateTime, ByVal NVen_pv As Integer, ByVal Obra_pv As String, ByVal Plano_pv As String, ByVal Prod_pv As Integer) As Boolean
        ' ListDictionary keeps insertion order. The declaration text and the bound values
        ' therefore both follow the order of the Add calls below, and reordering them changes both
        ' together.
        Dim params As New ListDictionary
        Dim sqlWhere As String = ""
        ' The params dictionary is used twice: CriaDeclaracaoParametros builds text from it
        ' that goes in front of the SELECT, and LoadFromSql binds it.
        params.Add(Parameters.Empresa_pv, Empresa_pv)
        ' Each key uses its own Parameters entry as the dictionary key and the matching argument
        ' as the value, so the dictionary ends up with exactly eight entries.
        params.Add(Parameters.Obra_pv, Obra_pv)
        params.Add(Parameters.Mes_pv, Mes_pv)
        params.Add(Parameters.Prod_pv, Prod_pv)
        params.Add(Parameters.Contrato_pv, Contrato_pv)
        params.Add(Parameters.Plano_pv, Plano_pv)
        params.Add(Parameters.NVen_pv, NVen_pv)
        params.Add(Parameters.DtVen_pv, DtVen_pv)
        ' The returned text is only the start of the statement; the SELECT and the key predicate
        ' are appended to it below.
        Dim sql As String = DAL.UAUADODBUtil.CriaDeclaracaoParametros(params)
        ' sqlWhere is still empty here, so this text ends in "WHERE ". The key predicate from
        ' GetWherePrimaryKey is appended in the LoadFromSql call. Moving the assignment above
        ' this line would put the predicate in twice.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
        ' The predicate comes from the base class. It is expected to refer to the same eight
        ' parameters added above, since this method binds nothing else.
        sqlWhere = MyBase.GetWherePrimaryKey()
        ' The Boolean from LoadFromSql goes straight back to the caller. This method adds no
        ' row-count check of its own.
        Return MyBase.LoadFromSql(sql & sqlWhere, params, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Returns one PlanVenProdColumnNames per entity, created on the first call. It gives COM
    ''' clients the same names that ColumnNames holds as constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As PlanVenProdColumnNames
        ' PlanVenProdColumnNames has no fields, so one shared instance per entity gives the same
        ' answers as a new one on each call.
        If _colNamesCOM Is Nothing Then
            _colNamesCOM = New PlanVenProdColumnNames
        End If
        Return _colNamesCOM
    End Function

#Region "Properties"
    ''' <summary>
    ''' Typed accessors for the current row. Each one reads or writes through GetField, using
    ''' the matching MyFields slot and the literal column name; both must name the same column.
    ''' </summary>
    Public Overridable Property Empresa_pv() As Short
        Get
            ' Short holds -32768 to 32767. A caller converting a wider number overflows before
            ' this setter runs. The getter reads through GetShort without testing for null;
            ' s_Empresa_pv is the accessor that tests IsColumnNull first.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_pv, "Empresa_pv"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_pv, "Empresa_pv"), Value)
        End Set
    End Property

    Public Overridable Property Obra_pv() As String
        Get
            ' Returns whatever GetString yields for the current row. Unlike s_Obra_pv, this getter
            ' does not map a null column to String.Empty itself.
            Return MyBase.GetString(MyBase.GetField(fields.Obra_pv, "Obra_pv"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_pv, "Obra_pv"), Value)
        End Set
    End Property

    Public Overridable Property Mes_pv() As DateTime
        Get
            ' Mes_pv is both a key column and a DateTime. ValidaDadosNotNull treats the
            ' midnight-only default as missing, so a value set here must carry a real date to pass
            ' AddNew, Insert or Alter.
            Return MyBase.GetDateTime(MyBase.GetField(fields.Mes_pv, "Mes_pv"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Mes_pv, "Mes_pv"), Value)
        End Set
    End Property

    Public Overridable Property Prod_pv() As Integer
        Get
            ' Prod_pv is a numeric key with no validation anywhere in this class, so zero is
            ' stored and searched like any other value.
            Return MyBase.GetInteger(MyBase.GetField(fields.Prod_pv, "Prod_pv"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Prod_pv, "Prod_pv"), Value)
        End Set
    End Property

    Public Overridable Property Contrato_pv() As Integer
        Get
            ' Contrato_pv is the first name in GetPrimaryKeyFields' alphabetical list but the
            ' fifth parameter in column order. Code that pairs those two lists by index would
            ' mismatch them.
            Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_pv, "Contrato_pv"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Contrato_pv, "Contrato_pv"), Value)
        End Set
    End Property

    Public Overridable Property Plano_pv() As String
        Get
            ' Plano_pv is a string key. ValidaDadosNotNull rejects only Nothing, so an empty
            ' string here is accepted as a key value.
            Return MyBase.GetString(MyBase.GetField(fields.Plano_pv, "Plano_pv"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Plano_pv, "Plano_pv"), Value)
        End Set
    End Property

    Public Overridable Property NVen_pv() As Integer
        Get
            ' Seventh key in column order. It is bound with NVen_pv's own parameter in the load,
            ' delete and tear-off paths alike.
            Return MyBase.GetInteger(MyBase.GetField(fields.NVen_pv, "NVen_pv"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NVen_pv, "NVen_pv"), Value)
        End Set
    End Property

    Public Overridable Property DtVen_pv() As DateTime
        Get
            ' Last of the eight key columns in parameter order. The data columns follow it in
            ' CreateParameters.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtVen_pv, "DtVen_pv"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtVen_pv, "DtVen_pv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Qdade_pv, Preco_pv and QtdeVen_pv are held as Double here and sent through adDouble
    ''' parameters.
    ''' </summary>
    Public Overridable Property Qdade_pv() As Double
        Get
            ' Read through GetDouble. GetInfoData reads this property only after confirming the
            ' column is not null.
            Return MyBase.GetDouble(MyBase.GetField(fields.Qdade_pv, "Qdade_pv"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Qdade_pv, "Qdade_pv"), Value)
        End Set
    End Property

    Public Overridable Property Preco_pv() As Double
        Get
            ' Same Double handling as Qdade_pv. AddNew(info) sets the column null when info's flag
            ' for Preco_pv is null, instead of copying the value.
            Return MyBase.GetDouble(MyBase.GetField(fields.Preco_pv, "Preco_pv"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Preco_pv, "Preco_pv"), Value)
        End Set
    End Property

    Public Overridable Property QtdeVen_pv() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.QtdeVen_pv, "QtdeVen_pv"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.QtdeVen_pv, "QtdeVen_pv"), Value)
        End Set
    End Property

    Public Overridable Property ObraSi_pv() As String
        Get
            ' ObraSi_pv is an optional string. GetInfoData and AddNew(info) both gate it on the
            ' null flag rather than on the string being Nothing.
            Return MyBase.GetString(MyBase.GetField(fields.ObraSi_pv, "ObraSi_pv"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObraSi_pv, "ObraSi_pv"), Value)
        End Set
    End Property

    Public Overridable Property InsumoSI_pv() As String
        Get
            ' Optional string, handled exactly like ObraSi_pv in the copy methods.
            Return MyBase.GetString(MyBase.GetField(fields.InsumoSI_pv, "InsumoSI_pv"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.InsumoSI_pv, "InsumoSI_pv"), Value)
        End Set
    End Property

    Public Overridable Property Anexos_pv() As Byte
        Get
            ' Byte limits the column to 0 to 255. A wider value fails during conversion, before
            ' SetByte is reached.
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_pv, "Anexos_pv"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_pv, "Anexos_pv"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_pv() As String
        Get
            ' Required by ValidaDadosNotNull, which rejects Nothing but accepts an empty string.
            ' AddNew(info) and GetInfoData copy it without a null check.
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_pv, "UsrCad_pv"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_pv, "UsrCad_pv"), Value)
        End Set
    End Property

    Public Overridable Property DataCad_pv() As DateTime
        Get
            ' The second required date. Like Mes_pv and DtVen_pv, it is rejected when it equals
            ' the midnight-only default.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_pv, "DataCad_pv"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_pv, "DataCad_pv"), Value)
        End Set
    End Property

    Public Overridable Property EmpresaSi_pv() As Short
        Get
            ' Optional Short. AddNew(info) and GetInfoData gate it on the null flag.
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaSi_pv, "EmpresaSi_pv"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaSi_pv, "EmpresaSi_pv"), Value)
        End Set
    End Property

    Public Overridable Property NumVenda_pv() As Integer
        Get
            ' Optional Integer. Copied only when info's flag, or this row's column, is not null.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVenda_pv, "NumVenda_pv"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumVenda_pv, "NumVenda_pv"), Value)
        End Set
    End Property

    Public Overridable Property Status_pv() As Byte
        Get
            ' Last column in CreateParameters, so it is the final "?" in the insert text.
            Return MyBase.GetByte(MyBase.GetField(fields.Status_pv, "Status_pv"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Status_pv, "Status_pv"), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' The string accessors map SQL NULL to String.Empty and back. Reading a null column gives
    ''' "", and assigning "" sets the column null instead of storing an empty value. Any other
    ''' text goes through the matching Set...AsString helper and is then written through the
    ''' typed property. For example, s_Qdade_pv = "" clears Qdade_pv, and s_Obra_pv = "" stores
    ''' NULL, not an empty string.
    ''' </summary>
    Public Overridable Property s_Empresa_pv() As String
        Get
            If MyBase.IsColumnNull("Empresa_pv") Then
                Return String.Empty
            Else
                ' Reached only when the column holds a value, so GetShortAsString never sees a
                ' null here.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_pv, "Empresa_pv"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string "=" treats Nothing as equal to String.Empty, so assigning Nothing also
            ' sets the column null. Whitespace such as " " is not empty and is passed on to
            ' the converter.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Empresa_pv")
            Else
                ' The converted value is written through Me.Empresa_pv. Because that property is
                ' Overridable, a subclass override also sees every string assignment.
                Me.Empresa_pv = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_pv() As String
        Get
            If MyBase.IsColumnNull("Obra_pv") Then
                Return String.Empty
            Else
                ' Text columns still go through GetStringAsString rather than being returned
                ' directly, so any formatting it applies also applies here.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_pv, "Obra_pv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obra_pv")
            Else
                ' Any non-empty text, including whitespace such as " ", is stored through Obra_pv
                ' as given after SetStringAsString.
                Me.Obra_pv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Mes_pv() As String
        Get
            If MyBase.IsColumnNull("Mes_pv") Then
                Return String.Empty
            Else
                ' Date text is produced by GetDateTimeAsString, so its format is whatever that
                ' helper uses. It is not fixed in this class.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Mes_pv, "Mes_pv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Mes_pv")
            Else
                ' The parsed date goes through Me.Mes_pv, so date text follows the same write path
                ' as a typed assignment.
                Me.Mes_pv = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Prod_pv() As String
        Get
            If MyBase.IsColumnNull("Prod_pv") Then
                Return String.Empty
            Else
                ' Integer columns all share GetIntegerAsString and SetIntegerAsString. Prod_pv,
                ' Contrato_pv, NVen_pv and NumVenda_pv behave identically here.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Prod_pv, "Prod_pv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Prod_pv")
            Else
                ' Text that SetIntegerAsString cannot convert fails inside that helper, before
                ' Prod_pv is assigned.
                Me.Prod_pv = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Contrato_pv() As String
        Get
            If MyBase.IsColumnNull("Contrato_pv") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_pv, "Contrato_pv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Contrato_pv")
            Else
                ' Same path as s_Prod_pv: conversion first, then the typed property.
                Me.Contrato_pv = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Plano_pv() As String
        Get
            If MyBase.IsColumnNull("Plano_pv") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Plano_pv, "Plano_pv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Plano_pv")
            Else
                ' As with s_Obra_pv, assigning "" nulls the key column rather than storing an
                ' empty key.
                Me.Plano_pv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NVen_pv() As String
        Get
            If MyBase.IsColumnNull("NVen_pv") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NVen_pv, "NVen_pv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NVen_pv")
            Else
                ' Converted and written through the overridable NVen_pv property.
                Me.NVen_pv = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtVen_pv() As String
        Get
            If MyBase.IsColumnNull("DtVen_pv") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtVen_pv, "DtVen_pv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DtVen_pv")
            Else
                ' The second key date. Assigning "" makes it null, which a later
                ' ValidaDadosNotNull check sees as the default date.
                Me.DtVen_pv = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Qdade_pv() As String
        Get
            If MyBase.IsColumnNull("Qdade_pv") Then
                Return String.Empty
            Else
                ' Double columns share GetDoubleAsString, so Qdade_pv, Preco_pv and QtdeVen_pv
                ' render identically.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qdade_pv, "Qdade_pv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Qdade_pv")
            Else
                ' The converted Double goes through Me.Qdade_pv. For example, a non-empty numeric
                ' string becomes a Double and is stored; "" nulls the column instead.
                Me.Qdade_pv = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Preco_pv() As String
        Get
            If MyBase.IsColumnNull("Preco_pv") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_pv, "Preco_pv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Preco_pv")
            Else
                ' Same conversion as s_Qdade_pv.
                Me.Preco_pv = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_QtdeVen_pv() As String
        Get
            If MyBase.IsColumnNull("QtdeVen_pv") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeVen_pv, "QtdeVen_pv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("QtdeVen_pv")
            Else
                ' Same conversion as s_Qdade_pv.
                Me.QtdeVen_pv = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObraSi_pv() As String
        Get
            If MyBase.IsColumnNull("ObraSi_pv") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraSi_pv, "ObraSi_pv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ObraSi_pv")
            Else
                ' Optional text: "" nulls it, which AddNew(info) and GetInfoData later read as a
                ' null flag.
                Me.ObraSi_pv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_InsumoSI_pv() As String
        Get
            If MyBase.IsColumnNull("InsumoSI_pv") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.InsumoSI_pv, "InsumoSI_pv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("InsumoSI_pv")
            Else
                ' Same as s_ObraSi_pv.
                Me.InsumoSI_pv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_pv() As String
        Get
            If MyBase.IsColumnNull("Anexos_pv") Then
                Return String.Empty
            Else
                ' Byte columns share GetByteAsString and SetByteAsString with Status_pv.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_pv, "Anexos_pv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Anexos_pv")
            Else
                ' Text outside the Byte range cannot reach Anexos_pv, because the conversion
                ' happens first.
                Me.Anexos_pv = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_pv() As String
        Get
            If MyBase.IsColumnNull("UsrCad_pv") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_pv, "UsrCad_pv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrCad_pv")
            Else
                ' Assigning "" here nulls a column that ValidaDadosNotNull requires in the info
                ' objects. The check runs only on PlanVenProdInfo, not on this row.
                Me.UsrCad_pv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_pv() As String
        Get
            If MyBase.IsColumnNull("DataCad_pv") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_pv, "DataCad_pv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataCad_pv")
            Else
                ' Date text is written through DataCad_pv after conversion.
                Me.DataCad_pv = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaSi_pv() As String
        Get
            If MyBase.IsColumnNull("EmpresaSi_pv") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaSi_pv, "EmpresaSi_pv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("EmpresaSi_pv")
            Else
                ' Short conversion, then the overridable EmpresaSi_pv property.
                Me.EmpresaSi_pv = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumVenda_pv() As String
        Get
            If MyBase.IsColumnNull("NumVenda_pv") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVenda_pv, "NumVenda_pv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumVenda_pv")
            Else
                ' Integer conversion, then the overridable NumVenda_pv property.
                Me.NumVenda_pv = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_pv() As String
        Get
            If MyBase.IsColumnNull("Status_pv") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_pv, "Status_pv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Status_pv")
            Else
                ' Last string accessor. The Byte conversion applies as for s_Anexos_pv.
                Me.Status_pv = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Each column property on the returned WhereClause adds its condition to Query the first
    ''' time it is read, and returns that same condition on later reads.
    ''' </summary>
    Public ReadOnly Property [Where]() As WhereClause
        Get
            ' Passes Me so the clause's properties reach this entity's Query. The instance lives
            ' as long as the entity and is never replaced, so WhereClauseReset, not a new clause,
            ' is how conditions are cleared.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Works like Where, but for aggregate parameters. Each column property adds one
    ''' AggregateParameter on first read and then returns the cached one.
    ''' </summary>
    Public ReadOnly Property [Aggregate]() As AggregateClause
        Get
            ' Created once and kept. AggregateClauseReset is the only way to clear what it has
            ' registered.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' A new command on each call, so the parameters appended below never build up across
        ' repeated inserts.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim columns As New StringBuilder
        Dim values As New StringBuilder
        ' Text command with positional "?" markers. Values are matched by order, not by name.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' The loop walks the collection in CreateParameters order, so the nth column name pairs
        ' with the nth marker. With the first parameter named @Empresa_pv, the first pass appends
        ' "[Empresa_pv]," and "?,".
        For Each param As UAUADODB.Parameter In cmd.Parameters
            columns.Append("[")
            ' Replace removes every "@", so each parameter name must be "@" followed by the
            ' exact column name.
            columns.Append(param.Name.Replace("@", ""))
            columns.Append("],")
            ' Every column gets a marker. There are no literal values or column defaults in the
            ' generated text.
            values.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters
        ' always appends nineteen parameters, so neither builder is empty here. With no
        ' parameters, Length - 1 would be -1 and ToString would throw.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Binds all nineteen columns, including the keys. GetSQLUpdate builds the statement text
    ''' from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' New command per call, for the same reason as the insert.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Must run before GetSQLUpdate, which builds its text from whatever parameters the
        ' collection holds at that moment.
        CreateParameters(cmd)
        ' Only the parameter collection is passed, so the update text depends entirely on the
        ' names and order CreateParameters produced.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Delete binds only the eight key parameters, in table column order. As in
    ''' LoadByPrimaryKey, the CriaDeclaracaoParametros output comes first, and the predicate
    ''' from GetWherePrimaryKey follows WHERE.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        ' New command per call. Only the keys are bound, not the nineteen columns.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The eight keys go in the same order as the first eight entries of CreateParameters:
        ' Empresa_pv, Obra_pv, Mes_pv, Prod_pv, Contrato_pv, Plano_pv, NVen_pv, DtVen_pv.
        cmd.Parameters.Append(Parameters.Empresa_pv)
        cmd.Parameters.Append(Parameters.Obra_pv)
        cmd.Parameters.Append(Parameters.Mes_pv)
        cmd.Parameters.Append(Parameters.Prod_pv)
        cmd.Parameters.Append(Parameters.Contrato_pv)
        cmd.Parameters.Append(Parameters.Plano_pv)
        cmd.Parameters.Append(Parameters.NVen_pv)
        cmd.Parameters.Append(Parameters.DtVen_pv)
        ' Called with the Command itself rather than a ListDictionary. Its result becomes the
        ' start of CommandText.
        cmd.CommandText = DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        With cmd
            ' Uses & so the declaration text stays in front. A plain assignment would discard it.
            .CommandText = .CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        End With
        Return cmd
    End Function

    ''' <summary>
    ''' This order is the table's column order. It fixes both the insert column list and the
    ''' positions of the "?" markers that ADO binds by position. A column missing here is left
    ''' out of the insert and out of the parameters handed to GetSQLUpdate.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' Only appends and never clears, so it must receive a command whose parameter collection
        ' is empty. Both callers pass one created a moment earlier.
        cmd.Parameters.Append(Parameters.Empresa_pv)
        cmd.Parameters.Append(Parameters.Obra_pv)
        cmd.Parameters.Append(Parameters.Mes_pv)
        cmd.Parameters.Append(Parameters.Prod_pv)
        cmd.Parameters.Append(Parameters.Contrato_pv)
        cmd.Parameters.Append(Parameters.Plano_pv)
        cmd.Parameters.Append(Parameters.NVen_pv)
        cmd.Parameters.Append(Parameters.DtVen_pv)
        ' The eleven data columns start here, after the eight keys.
        cmd.Parameters.Append(Parameters.Qdade_pv)
        cmd.Parameters.Append(Parameters.Preco_pv)
        cmd.Parameters.Append(Parameters.QtdeVen_pv)
        cmd.Parameters.Append(Parameters.ObraSi_pv)
        cmd.Parameters.Append(Parameters.InsumoSI_pv)
        cmd.Parameters.Append(Parameters.Anexos_pv)
        cmd.Parameters.Append(Parameters.UsrCad_pv)
        cmd.Parameters.Append(Parameters.DataCad_pv)
        cmd.Parameters.Append(Parameters.EmpresaSi_pv)
        cmd.Parameters.Append(Parameters.NumVenda_pv)
        ' Nineteenth and last parameter. It matches the count that GetInsertCommand's
        ' trailing-comma trim relies on.
        cmd.Parameters.Append(Parameters.Status_pv)
    End Sub

    ''' <summary>
    ''' The eight key column names, listed alphabetically. This differs from the column order
    ''' used for parameters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Builds a new array on every call, so a caller that changes the returned array does not
        ' affect later calls.
        Return New String() {"Contrato_pv", "DtVen_pv", "Empresa_pv", "Mes_pv", "NVen_pv", "Obra_pv", "Plano_pv", "Prod_pv"}
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. An Index
    ''' at or beyond RowCount leaves the cursor on the last row. An Index of zero or less leaves
    ''' it on the first row. Every call starts again from the first row, so the cost grows with
    ''' Index. With 5 rows, Item(2) calls MoveNext twice and lands on the third row, and Item(7)
    ''' calls it four times.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' With RowCount 5, any Index from 5 upward takes this branch.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' Stepping RowCount - 1 times from the first row ends on the last row. With
            ' zero rows the loop does not run, and Item(0) takes this branch.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
            Exit Sub
        End If
        ' Reached only when Index is below RowCount. Negative values land here and are treated
        ' like zero.
        If Index <= 0 Then
            MyBase.Rewind()
            Exit Sub
        End If
        MyBase.Rewind()
        ' Index now lies between 1 and RowCount - 1, so the loop runs Index times and never steps
        ' past the last row.
        For i = 0 To Index - 1
            MyBase.MoveNext()
        Next
    End Sub

    ''' <summary>
    ''' Created once and registered through Query.SetJoins on first access. Later reads return
    ''' the same registered list, so joins added through it are not lost.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                ' Runs once per entity, because _joins is never cleared. This is the only point
                ' where Query is linked to the proxy.
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Runs the not-null checks. The catch only rethrows with Throw, which keeps the original
    ''' exception and its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPlanVenProdInfo As PlanVenProdInfo)
        Try
            ' ValidaDados is called by AddNew(info), Insert and Alter, but not by either Delete. A
            ' rule added here applies to those three only.
            ValidaDadosNotNull(objPlanVenProdInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Both Delete overloads call this before any other work, passing the eight keys in the same
    ''' alphabetical order as LoadByPrimaryKey's arguments.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Contrato_pv As Integer, ByVal DtVen_pv As DateTime, ByVal Empresa_pv As Short, ByVal Mes_pv As DateTime, ByVal NVen_pv As Integer, ByVal Obra_pv As String, ByVal Plano_pv As String, ByVal Prod_pv As Integer)
    End Sub

    ''' <summary>
    ''' Collects every missing required field before throwing, so one ExceptionValoresInvalidos
    ''' lists them all. The list is comma-separated with a trailing comma; for example, missing
    ''' Obra_pv and DataCad_pv gives "Obra_pv,DataCad_pv,". Strings count as missing only when
    ''' they are Nothing, so an empty string passes. The numeric keys Empresa_pv, Prod_pv,
    ''' Contrato_pv and NVen_pv are not checked, so zero passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPlanVenProdInfo As PlanVenProdInfo)
        ' Names are appended in check order: Obra_pv, Mes_pv, Plano_pv, DtVen_pv, UsrCad_pv,
        ' DataCad_pv. The message therefore lists missing fields in that order, whatever order the
        ' caller set them in.
        Dim campos As String = ""
        Try
            ' A Nothing info makes this first property read throw NullReferenceException, which
            ' the catch passes on unchanged.
            If objPlanVenProdInfo.Obra_pv Is Nothing Then
                campos &= "Obra_pv,"
            End If
            ' A date counts as missing when it equals this midnight-only constant, which is
            ' the value an unassigned DateTime holds.
            If objPlanVenProdInfo.Mes_pv = CDate("#12:00:00 AM#") Then
                campos &= "Mes_pv,"
            End If
            If objPlanVenProdInfo.Plano_pv Is Nothing Then
                campos &= "Plano_pv,"
            End If
            If objPlanVenProdInfo.DtVen_pv = CDate("#12:00:00 AM#") Then
                campos &= "DtVen_pv,"
            End If
            If objPlanVenProdInfo.UsrCad_pv Is Nothing Then
                campos &= "UsrCad_pv,"
            End If
            If objPlanVenProdInfo.DataCad_pv = CDate("#12:00:00 AM#") Then
                campos &= "DataCad_pv,"
            End If
            ' Nothing is thrown when every checked field is present.
            If campos <> "" Then
                ' The first argument is an empty string and the second is the accumulated list.
                ' With only Plano_pv missing, that list is "Plano_pv,".
                Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies an info object into the loaded rows as an upsert. If a loaded row has the same
    ''' eight key values, that row is overwritten; otherwise a new row is appended. Validation
    ''' runs first, so invalid input leaves the loaded rows untouched.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPlanVenProdInfo As PlanVenProdInfo)
        Try
            ' Runs before any cursor move or row creation, so a validation failure leaves the
            ' position and the rows as they were.
            ValidaDados(objPlanVenProdInfo)
            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If MyBase.RowCount <> 0 Then
                ' The search uses the whole info object and moves the recordset cursor.
                MyBase.FindByPrimaryKey(objPlanVenProdInfo)
                ' EOF after the search means no row matched. On a match the cursor stays on
                ' that row, and the assignments below replace its values.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Key columns are copied as they are. ValidaDados has already rejected a missing
            ' Obra_pv, Mes_pv, Plano_pv or DtVen_pv.
            Me.Empresa_pv = objPlanVenProdInfo.Empresa_pv
            ' On a matched row these key assignments write back the values the match was found on,
            ' so the row's identity does not change.
            Me.Obra_pv = objPlanVenProdInfo.Obra_pv
            Me.Mes_pv = objPlanVenProdInfo.Mes_pv
            Me.Prod_pv = objPlanVenProdInfo.Prod_pv
            Me.Contrato_pv = objPlanVenProdInfo.Contrato_pv
            Me.Plano_pv = objPlanVenProdInfo.Plano_pv
            Me.NVen_pv = objPlanVenProdInfo.NVen_pv
            Me.DtVen_pv = objPlanVenProdInfo.DtVen_pv
            ' Optional columns follow info's null flags. A column that is null in info is set
            ' null here instead of taking info's property value.
            If objPlanVenProdInfo.IsColumnNull(objPlanVenProdInfo.ColumnNames().Qdade_pv) Then
                MyBase.SetColumnNull(objPlanVenProdInfo.ColumnNames().Qdade_pv)
            Else
                Me.Qdade_pv = objPlanVenProdInfo.Qdade_pv
            End If
            If objPlanVenProdInfo.IsColumnNull(objPlanVenProdInfo.ColumnNames().Preco_pv) Then
                MyBase.SetColumnNull(objPlanVenProdInfo.ColumnNames().Preco_pv)
            Else
                Me.Preco_pv = objPlanVenProdInfo.Preco_pv
            End If
            If objPlanVenProdInfo.IsColumnNull(objPlanVenProdInfo.ColumnNames().QtdeVen_pv) Then
                MyBase.SetColumnNull(objPlanVenProdInfo.ColumnNames().QtdeVen_pv)
            Else
                Me.QtdeVen_pv = objPlanVenProdInfo.QtdeVen_pv
            End If
            ' String columns also follow the flag, not a Nothing test on info's property.
            If objPlanVenProdInfo.IsColumnNull(objPlanVenProdInfo.ColumnNames().ObraSi_pv) Then
                MyBase.SetColumnNull(objPlanVenProdInfo.ColumnNames().ObraSi_pv)
            Else
                Me.ObraSi_pv = objPlanVenProdInfo.ObraSi_pv
            End If
            If objPlanVenProdInfo.IsColumnNull(objPlanVenProdInfo.ColumnNames().InsumoSI_pv) Then
                MyBase.SetColumnNull(objPlanVenProdInfo.ColumnNames().InsumoSI_pv)
            Else
                Me.InsumoSI_pv = objPlanVenProdInfo.InsumoSI_pv
            End If
            If objPlanVenProdInfo.IsColumnNull(objPlanVenProdInfo.ColumnNames().Anexos_pv) Then
                MyBase.SetColumnNull(objPlanVenProdInfo.ColumnNames().Anexos_pv)
            Else
                Me.Anexos_pv = objPlanVenProdInfo.Anexos_pv
            End If
            ' Copied without a null check, since ValidaDados has already required both
            ' UsrCad_pv and DataCad_pv.
            Me.UsrCad_pv = objPlanVenProdInfo.UsrCad_pv
            Me.DataCad_pv = objPlanVenProdInfo.DataCad_pv
            ' Optional Short, gated on info's flag as above.
            If objPlanVenProdInfo.IsColumnNull(objPlanVenProdInfo.ColumnNames().EmpresaSi_pv) Then
                MyBase.SetColumnNull(objPlanVenProdInfo.ColumnNames().EmpresaSi_pv)
            Else
                Me.EmpresaSi_pv = objPlanVenProdInfo.EmpresaSi_pv
            End If
            If objPlanVenProdInfo.IsColumnNull(objPlanVenProdInfo.ColumnNames().NumVenda_pv) Then
                MyBase.SetColumnNull(objPlanVenProdInfo.ColumnNames().NumVenda_pv)
            Else
                Me.NumVenda_pv = objPlanVenProdInfo.NumVenda_pv
            End If
            ' Last optional column. After this every column of the current row reflects info.
            If objPlanVenProdInfo.IsColumnNull(objPlanVenProdInfo.ColumnNames().Status_pv) Then
                MyBase.SetColumnNull(objPlanVenProdInfo.ColumnNames().Status_pv)
            Else
                Me.Status_pv = objPlanVenProdInfo.Status_pv
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates before handing info to the base Insert. If validation throws, the base Insert
    ''' is never called.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objPlanVenProdInfo As PlanVenProdInfo)
        Try
            ValidaDados(objPlanVenProdInfo)
            ' No local search or row creation happens here, unlike AddNew(info); the info goes
            ' straight to MyBase.Insert.
            MyBase.Insert(objPlanVenProdInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates before handing info to the base Alter. If validation throws, the base Alter is
    ''' never called.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objPlanVenProdInfo As PlanVenProdInfo)
        Try
            ValidaDados(objPlanVenProdInfo)
            ' Validation is the same as for Insert, so an update is also rejected when, for
            ' example, UsrCad_pv is Nothing, even if only a data column is changing.
            MyBase.Alter(objPlanVenProdInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Packs the eight key values into a new PlanVenProdInfo and delegates to the info
    ''' overload. Non-key fields stay at their defaults; the local lookup in that overload reads
    ''' only the keys.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Contrato_pv As Integer, ByVal DtVen_pv As DateTime, ByVal Empresa_pv As Short, ByVal Mes_pv As DateTime, ByVal NVen_pv As Integer, ByVal Obra_pv As String, ByVal Plano_pv As String, ByVal Prod_pv As Integer)
        Try
            ValidaDELETE(Contrato_pv, DtVen_pv, Empresa_pv, Mes_pv, NVen_pv, Obra_pv, Plano_pv, Prod_pv)
            ' Non-key fields keep their defaults, including UsrCad_pv and DataCad_pv. That causes
            ' no rejection because neither Delete overload calls ValidaDados.
            Dim info As New PlanVenProdInfo
            info.Empresa_pv = Empresa_pv
            info.Obra_pv = Obra_pv
            info.Mes_pv = Mes_pv
            info.Prod_pv = Prod_pv
            info.Contrato_pv = Contrato_pv
            info.Plano_pv = Plano_pv
            info.NVen_pv = NVen_pv
            info.DtVen_pv = DtVen_pv
            ' Goes through the info overload, so both the base delete and the local row removal
            ' happen on this path too.
            Me.Delete(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Passes info to the base Delete. Then, if rows are loaded, it also removes the row with
    ''' the same key from the local recordset. The saved position and filter are restored
    ''' afterwards, so the caller's cursor and filter survive the call.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objPlanVenProdInfo As PlanVenProdInfo)
        Try
            ValidaDELETE(objPlanVenProdInfo.Contrato_pv, objPlanVenProdInfo.DtVen_pv, objPlanVenProdInfo.Empresa_pv, objPlanVenProdInfo.Mes_pv, objPlanVenProdInfo.NVen_pv, objPlanVenProdInfo.Obra_pv, objPlanVenProdInfo.Plano_pv, objPlanVenProdInfo.Prod_pv)
            ' The base delete runs before the local lookup. If it throws, the catch rethrows and
            ' the loaded row stays in place.
            MyBase.Delete(objPlanVenProdInfo)
            ' With no rows loaded there is no local copy to remove and no position worth saving.
            If MyBase.RowCount <> 0 Then
                ' Saved before FindByPrimaryKey moves the cursor. RestaurarPosicaoFiltro below
                ' puts both back even when no row matched.
                MyBase.ArmazenarPosicaoEFiltro()
                ' Only the key columns are needed for the search, so only they are copied.
                Dim keyInfo As New PlanVenProdInfo
                keyInfo.Empresa_pv = objPlanVenProdInfo.Empresa_pv
                keyInfo.Obra_pv = objPlanVenProdInfo.Obra_pv
                keyInfo.Mes_pv = objPlanVenProdInfo.Mes_pv
                keyInfo.Prod_pv = objPlanVenProdInfo.Prod_pv
                keyInfo.Contrato_pv = objPlanVenProdInfo.Contrato_pv
                keyInfo.Plano_pv = objPlanVenProdInfo.Plano_pv
                keyInfo.NVen_pv = objPlanVenProdInfo.NVen_pv
                keyInfo.DtVen_pv = objPlanVenProdInfo.DtVen_pv
                ' Searches with keyInfo, not with the caller's object, so only the key values take
                ' part in the lookup.
                MyBase.FindByPrimaryKey(keyInfo)
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' Deletes just the matched row and then accepts that single change.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Restores the cursor and filter saved before the search, whether or not a row was
                ' deleted.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the current row as a new PlanVenProdInfo. When there is no current row, the
    ''' returned info holds only its defaults. Key columns, UsrCad_pv and DataCad_pv are always
    ''' copied. A null optional column is not copied, so info keeps its own default for it.
    ''' </summary>
    Public Function GetInfoData() As PlanVenProdInfo
        ' A new info on every call, filled from the current row. Later changes to the returned
        ' object do not write back to the recordset.
        Dim info As New PlanVenProdInfo
        ' This test is false when EOF or BOF is true, that is, when there is no current row.
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
            ' The key columns are read without null checks, as are UsrCad_pv and DataCad_pv
            ' further down.
            info.Empresa_pv = Me.Empresa_pv
            info.Obra_pv = Me.Obra_pv
            info.Mes_pv = Me.Mes_pv
            info.Prod_pv = Me.Prod_pv
            info.Contrato_pv = Me.Contrato_pv
            info.Plano_pv = Me.Plano_pv
            info.NVen_pv = Me.NVen_pv
            info.DtVen_pv = Me.DtVen_pv
            ' For example, a current row with Qdade_pv null returns an info whose Qdade_pv is
            ' whatever a new PlanVenProdInfo holds.
            If Not MyBase.IsColumnNull("Qdade_pv") Then
                info.Qdade_pv = Me.Qdade_pv
            End If
            If Not MyBase.IsColumnNull("Preco_pv") Then
                info.Preco_pv = Me.Preco_pv
            End If
            If Not MyBase.IsColumnNull("QtdeVen_pv") Then
                info.QtdeVen_pv = Me.QtdeVen_pv
            End If
            If Not MyBase.IsColumnNull("ObraSi_pv") Then
                info.ObraSi_pv = Me.ObraSi_pv
            End If
            If Not MyBase.IsColumnNull("InsumoSI_pv") Then
                info.InsumoSI_pv = Me.InsumoSI_pv
            End If
            If Not MyBase.IsColumnNull("Anexos_pv") Then
                info.Anexos_pv = Me.Anexos_pv
            End If
            info.UsrCad_pv = Me.UsrCad_pv
            info.DataCad_pv = Me.DataCad_pv
            If Not MyBase.IsColumnNull("EmpresaSi_pv") Then
                info.EmpresaSi_pv = Me.EmpresaSi_pv
            End If
            If Not MyBase.IsColumnNull("NumVenda_pv") Then
                info.NumVenda_pv = Me.NumVenda_pv
            End If
            If Not MyBase.IsColumnNull("Status_pv") Then
                info.Status_pv = Me.Status_pv
            End If
        End If
        ' Returned even when the cursor is at EOF or BOF, in which case it holds only
        ' PlanVenProdInfo's defaults.
        Return info
    End Function

#Region "MyFields"
    ''' <summary>
    ''' Holds one field slot per column. The typed properties are the only users; they hand each
    ''' slot to GetField together with the column name.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Each slot starts as Nothing. Its property is the only route the typed accessors use to
        ''' hand it to GetField.
        ''' </summary>
        Private _Empresa_pv As UAUADODB.Field
        Private _Obra_pv As UAUADODB.Field
        Private _Mes_pv As UAUADODB.Field
        Private _Prod_pv As UAUADODB.Field
        Private _Contrato_pv As UAUADODB.Field
        Private _Plano_pv As UAUADODB.Field
        Private _NVen_pv As UAUADODB.Field
        Private _DtVen_pv As UAUADODB.Field
        Private _Qdade_pv As UAUADODB.Field
        Private _Preco_pv As UAUADODB.Field
        Private _QtdeVen_pv As UAUADODB.Field
        Private _ObraSi_pv As UAUADODB.Field
        Private _InsumoSI_pv As UAUADODB.Field
        Private _Anexos_pv As UAUADODB.Field
        Private _UsrCad_pv As UAUADODB.Field
        Private _DataCad_pv As UAUADODB.Field
        Private _EmpresaSi_pv As UAUADODB.Field
        Private _NumVenda_pv As UAUADODB.Field
        Private _Status_pv As UAUADODB.Field

        ''' <summary>
        ''' Plain get/set pair. The eighteen properties below follow the same form, one per column.
        ''' </summary>
        Public Property Empresa_pv() As UAUADODB.Field
            Get
                Return _Empresa_pv
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Empresa_pv = Value
            End Set
        End Property

        Public Property Obra_pv() As UAUADODB.Field
            Get
                Return _Obra_pv
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Obra_pv = Value
            End Set
        End Property

        Public Property Mes_pv() As UAUADODB.Field
            Get
                Return _Mes_pv
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Mes_pv = Value
            End Set
        End Property

        Public Property Prod_pv() As UAUADODB.Field
            Get
                Return _Prod_pv
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Prod_pv = Value
            End Set
        End Property

        Public Property Contrato_pv() As UAUADODB.Field
            Get
                Return _Contrato_pv
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Contrato_pv = Value
            End Set
        End Property

        Public Property Plano_pv() As UAUADODB.Field
            Get
                Return _Plano_pv
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Plano_pv = Value
            End Set
        End Property

        Public Property NVen_pv() As UAUADODB.Field
            Get
                Return _NVen_pv
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NVen_pv = Value
            End Set
        End Property

        Public Property DtVen_pv() As UAUADODB.Field
            Get
                Return _DtVen_pv
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DtVen_pv = Value
            End Set
        End Property

        Public Property Qdade_pv() As UAUADODB.Field
            Get
                Return _Qdade_pv
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Qdade_pv = Value
            End Set
        End Property

        Public Property Preco_pv() As UAUADODB.Field
            Get
                Return _Preco_pv
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Preco_pv = Value
            End Set
        End Property

        Public Property QtdeVen_pv() As UAUADODB.Field
            Get
                Return _QtdeVen_pv
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _QtdeVen_pv = Value
            End Set
        End Property

        Public Property ObraSi_pv() As UAUADODB.Field
            Get
                Return _ObraSi_pv
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ObraSi_pv = Value
            End Set
        End Property

        Public Property InsumoSI_pv() As UAUADODB.Field
            Get
                Return _InsumoSI_pv
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _InsumoSI_pv = Value
            End Set
        End Property

        Public Property Anexos_pv() As UAUADODB.Field
            Get
                Return _Anexos_pv
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Anexos_pv = Value
            End Set
        End Property

        Public Property UsrCad_pv() As UAUADODB.Field
            Get
                Return _UsrCad_pv
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrCad_pv = Value
            End Set
        End Property

        Public Property DataCad_pv() As UAUADODB.Field
            Get
                Return _DataCad_pv
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataCad_pv = Value
            End Set
        End Property

        Public Property EmpresaSi_pv() As UAUADODB.Field
            Get
                Return _EmpresaSi_pv
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _EmpresaSi_pv = Value
            End Set
        End Property

        Public Property NumVenda_pv() As UAUADODB.Field
            Get
                Return _NumVenda_pv
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumVenda_pv = Value
            End Set
        End Property

        ''' <summary>
        ''' Last slot, matching the nineteenth column.
        ''' </summary>
        Public Property Status_pv() As UAUADODB.Field
            Get
                Return _Status_pv
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Status_pv = Value
            End Set
        End Property
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE conditions on the entity's Query. Each column property here adds its
    ''' condition once and returns the same WhereParameter afterwards. TearOff adds a new
    ''' condition on every read, which is how a second condition on the same column is made.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Typed as BusinessEntity, not _PlanVenProd. Only Query and QuerySource are used through
        ''' it.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "TearOff's"
        ''' <summary>
        ''' Each property read creates a new WhereParameter with the Equal operand and registers
        ''' it under QuerySource. Reading the same property twice therefore adds two conditions.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the owning WhereClause so each property can reach its _entity.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_pv() As WhereParameter
                Get
                    ' Uses the column name and the column's own parameter with the Equal operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_pv, Parameters.Empresa_pv, WhereParameter.Operand.Equal)
                    ' Registered under QuerySource, so each condition is attached to the table
                    ' name "PlanVenProd" unless a subclass changed QuerySource.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_pv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_pv, Parameters.Obra_pv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Mes_pv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Mes_pv, Parameters.Mes_pv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_pv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_pv, Parameters.Prod_pv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_pv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_pv, Parameters.Contrato_pv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Plano_pv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Plano_pv, Parameters.Plano_pv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NVen_pv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NVen_pv, Parameters.NVen_pv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtVen_pv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtVen_pv, Parameters.DtVen_pv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qdade_pv() As WhereParameter
                Get
                    ' For example, reading TearOff.Qdade_pv twice registers two separate Equal
                    ' conditions on Qdade_pv, each returned to its caller.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Qdade_pv, Parameters.Qdade_pv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Preco_pv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_pv, Parameters.Preco_pv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeVen_pv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeVen_pv, Parameters.QtdeVen_pv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraSi_pv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraSi_pv, Parameters.ObraSi_pv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InsumoSI_pv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.InsumoSI_pv, Parameters.InsumoSI_pv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_pv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_pv, Parameters.Anexos_pv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_pv, Parameters.UsrCad_pv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_pv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_pv, Parameters.DataCad_pv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaSi_pv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaSi_pv, Parameters.EmpresaSi_pv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVenda_pv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVenda_pv, Parameters.NumVenda_pv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_pv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_pv, Parameters.Status_pv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set only in the constructor and used by every property to reach the entity.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Cached, so repeated reads of Where.Empresa_pv refer to one condition. The other
        ''' column properties below follow the same pattern.
        ''' </summary>
        Public ReadOnly Property Empresa_pv() As WhereParameter
            Get
                If _Empresa_pv_W Is Nothing Then
                    ' The first read goes through TearOff, which registers the condition. Later
                    ' reads skip TearOff entirely, so nothing more is added to Query.
                    _Empresa_pv_W = TearOff.Empresa_pv
                End If
                Return _Empresa_pv_W
            End Get
        End Property

        Public ReadOnly Property Obra_pv() As WhereParameter
            Get
                If _Obra_pv_W Is Nothing Then
                    ' Same caching as Empresa_pv. Reading Where.Obra_pv any number of times
                    ' registers one condition.
                    _Obra_pv_W = TearOff.Obra_pv
                End If
                Return _Obra_pv_W
            End Get
        End Property

        Public ReadOnly Property Mes_pv() As WhereParameter
            Get
                If _Mes_pv_W Is Nothing Then
                    _Mes_pv_W = TearOff.Mes_pv
                End If
                Return _Mes_pv_W
            End Get
        End Property

        Public ReadOnly Property Prod_pv() As WhereParameter
            Get
                If _Prod_pv_W Is Nothing Then
                    _Prod_pv_W = TearOff.Prod_pv
                End If
                Return _Prod_pv_W
            End Get
        End Property

        Public ReadOnly Property Contrato_pv() As WhereParameter
            Get
                If _Contrato_pv_W Is Nothing Then
                    _Contrato_pv_W = TearOff.Contrato_pv
                End If
                Return _Contrato_pv_W
            End Get
        End Property

        Public ReadOnly Property Plano_pv() As WhereParameter
            Get
                If _Plano_pv_W Is Nothing Then
                    _Plano_pv_W = TearOff.Plano_pv
                End If
                Return _Plano_pv_W
            End Get
        End Property

        Public ReadOnly Property NVen_pv() As WhereParameter
            Get
                If _NVen_pv_W Is Nothing Then
                    _NVen_pv_W = TearOff.NVen_pv
                End If
                Return _NVen_pv_W
            End Get
        End Property

        Public ReadOnly Property DtVen_pv() As WhereParameter
            Get
                If _DtVen_pv_W Is Nothing Then
                    ' The cached DtVen_pv condition stays in place until WhereClauseReset.
                    _DtVen_pv_W = TearOff.DtVen_pv
                End If
                Return _DtVen_pv_W
            End Get
        End Property

        Public ReadOnly Property Qdade_pv() As WhereParameter
            Get
                If _Qdade_pv_W Is Nothing Then
                    ' Same caching as the key columns. Data columns are filtered the same way.
                    _Qdade_pv_W = TearOff.Qdade_pv
                End If
                Return _Qdade_pv_W
            End Get
        End Property

        Public ReadOnly Property Preco_pv() As WhereParameter
            Get
                If _Preco_pv_W Is Nothing Then
                    _Preco_pv_W = TearOff.Preco_pv
                End If
                Return _Preco_pv_W
            End Get
        End Property

        Public ReadOnly Property QtdeVen_pv() As WhereParameter
            Get
                If _QtdeVen_pv_W Is Nothing Then
                    _QtdeVen_pv_W = TearOff.QtdeVen_pv
                End If
                Return _QtdeVen_pv_W
            End Get
        End Property

        Public ReadOnly Property ObraSi_pv() As WhereParameter
            Get
                If _ObraSi_pv_W Is Nothing Then
                    _ObraSi_pv_W = TearOff.ObraSi_pv
                End If
                Return _ObraSi_pv_W
            End Get
        End Property

        Public ReadOnly Property InsumoSI_pv() As WhereParameter
            Get
                If _InsumoSI_pv_W Is Nothing Then
                    _InsumoSI_pv_W = TearOff.InsumoSI_pv
                End If
                Return _InsumoSI_pv_W
            End Get
        End Property

        Public ReadOnly Property Anexos_pv() As WhereParameter
            Get
                If _Anexos_pv_W Is Nothing Then
                    _Anexos_pv_W = TearOff.Anexos_pv
                End If
                Return _Anexos_pv_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pv() As WhereParameter
            Get
                If _UsrCad_pv_W Is Nothing Then
                    _UsrCad_pv_W = TearOff.UsrCad_pv
                End If
                Return _UsrCad_pv_W
            End Get
        End Property

        Public ReadOnly Property DataCad_pv() As WhereParameter
            Get
                If _DataCad_pv_W Is Nothing Then
                    ' Same caching. The cache field is cleared only by WhereClauseReset.
                    _DataCad_pv_W = TearOff.DataCad_pv
                End If
                Return _DataCad_pv_W
            End Get
        End Property

        Public ReadOnly Property EmpresaSi_pv() As WhereParameter
            Get
                If _EmpresaSi_pv_W Is Nothing Then
                    _EmpresaSi_pv_W = TearOff.EmpresaSi_pv
                End If
                Return _EmpresaSi_pv_W
            End Get
        End Property

        Public ReadOnly Property NumVenda_pv() As WhereParameter
            Get
                If _NumVenda_pv_W Is Nothing Then
                    _NumVenda_pv_W = TearOff.NumVenda_pv
                End If
                Return _NumVenda_pv_W
            End Get
        End Property

        Public ReadOnly Property Status_pv() As WhereParameter
            Get
                If _Status_pv_W Is Nothing Then
                    ' Last cached where property.
                    _Status_pv_W = TearOff.Status_pv
                End If
                Return _Status_pv_W
            End Get
        End Property

        ''' <summary>
        ''' One cached condition per column. Only WhereClauseReset clears them.
        ''' </summary>
        Private _Empresa_pv_W As WhereParameter = Nothing
        Private _Obra_pv_W As WhereParameter = Nothing
        Private _Mes_pv_W As WhereParameter = Nothing
        Private _Prod_pv_W As WhereParameter = Nothing
        Private _Contrato_pv_W As WhereParameter = Nothing
        Private _Plano_pv_W As WhereParameter = Nothing
        Private _NVen_pv_W As WhereParameter = Nothing
        Private _DtVen_pv_W As WhereParameter = Nothing
        Private _Qdade_pv_W As WhereParameter = Nothing
        Private _Preco_pv_W As WhereParameter = Nothing
        Private _QtdeVen_pv_W As WhereParameter = Nothing
        Private _ObraSi_pv_W As WhereParameter = Nothing
        Private _InsumoSI_pv_W As WhereParameter = Nothing
        Private _Anexos_pv_W As WhereParameter = Nothing
        Private _UsrCad_pv_W As WhereParameter = Nothing
        Private _DataCad_pv_W As WhereParameter = Nothing
        Private _EmpresaSi_pv_W As WhereParameter = Nothing
        Private _NumVenda_pv_W As WhereParameter = Nothing
        Private _Status_pv_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached conditions and flushes Query's where parameters in one step.
        ''' Clearing only the cache would leave old conditions in the query. Flushing only the
        ''' query would leave the cached properties returning conditions that are no longer
        ''' registered and are not added again.
        ''' </summary>
        Public Sub WhereClauseReset()
            ' Every cache field is cleared before the flush. A field left out here would keep
            ' returning a condition that the flush has removed from Query.
            _Empresa_pv_W = Nothing
            _Obra_pv_W = Nothing
            _Mes_pv_W = Nothing
            _Prod_pv_W = Nothing
            _Contrato_pv_W = Nothing
            _Plano_pv_W = Nothing
            _NVen_pv_W = Nothing
            _DtVen_pv_W = Nothing
            _Qdade_pv_W = Nothing
            _Preco_pv_W = Nothing
            _QtdeVen_pv_W = Nothing
            _ObraSi_pv_W = Nothing
            _InsumoSI_pv_W = Nothing
            _Anexos_pv_W = Nothing
            _UsrCad_pv_W = Nothing
            _DataCad_pv_W = Nothing
            _EmpresaSi_pv_W = Nothing
            _NumVenda_pv_W = Nothing
            _Status_pv_W = Nothing
            ' The cache is already empty by the time the flush runs, so an exception from the
            ' flush still leaves the cache cleared.
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' The entity whose Query receives the conditions. TearOffWhereParameter reaches it
        ''' through its _clause field.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created on first use through TearOff and never replaced.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Created once per WhereClause. Every property of the returned object still adds a new
        ''' condition on each read.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' One tear-off object per clause. It holds no per-column state, so sharing it
                ' changes nothing about how conditions are added.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Builds aggregate selections on the entity's Query in the same way WhereClause builds
    ''' conditions. Column properties add one AggregateParameter and cache it; TearOff adds a
    ''' new one on every read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Takes BusinessEntity and uses only its Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Each property read creates and registers a new AggregateParameter, so two reads add
        ''' two aggregates.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_pv() As AggregateParameter
                Get
                    ' Built from the column name and its parameter only. Unlike the where
                    ' tear-off, no QuerySource is passed to AddAggregateParameter.
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_pv, Parameters.Empresa_pv)
                    ' Registered on every read. Two reads of TearOff.Empresa_pv add two aggregates
                    ' on that column.
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Obra_pv() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Obra_pv, Parameters.Obra_pv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Mes_pv() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Mes_pv, Parameters.Mes_pv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Prod_pv() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Prod_pv, Parameters.Prod_pv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Contrato_pv() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_pv, Parameters.Contrato_pv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Plano_pv() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Plano_pv, Parameters.Plano_pv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property NVen_pv() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.NVen_pv, Parameters.NVen_pv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DtVen_pv() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DtVen_pv, Parameters.DtVen_pv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Qdade_pv() As AggregateParameter
                Get
                    ' Numeric data columns register aggregates exactly like the key columns.
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Qdade_pv, Parameters.Qdade_pv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Preco_pv() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Preco_pv, Parameters.Preco_pv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property QtdeVen_pv() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.QtdeVen_pv, Parameters.QtdeVen_pv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property ObraSi_pv() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.ObraSi_pv, Parameters.ObraSi_pv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property InsumoSI_pv() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.InsumoSI_pv, Parameters.InsumoSI_pv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Anexos_pv() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_pv, Parameters.Anexos_pv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property UsrCad_pv() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_pv, Parameters.UsrCad_pv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DataCad_pv() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_pv, Parameters.DataCad_pv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property EmpresaSi_pv() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaSi_pv, Parameters.EmpresaSi_pv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property NumVenda_pv() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumVenda_pv, Parameters.NumVenda_pv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Status_pv() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Status_pv, Parameters.Status_pv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            ''' <summary>
            ''' Set only in the constructor and used by every property to reach the entity's Query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached, so repeated reads of Aggregate.Empresa_pv refer to one aggregate. The other
        ''' column properties below follow the same pattern.
        ''' </summary>
        Public ReadOnly Property Empresa_pv() As AggregateParameter
            Get
                If _Empresa_pv_W Is Nothing Then
                    ' The first read registers the aggregate through TearOff. Later reads return
                    ' the cached one without registering again.
                    _Empresa_pv_W = TearOff.Empresa_pv
                End If
                Return _Empresa_pv_W
            End Get
        End Property

        Public ReadOnly Property Obra_pv() As AggregateParameter
            Get
                If _Obra_pv_W Is Nothing Then
                    _Obra_pv_W = TearOff.Obra_pv
                End If
                Return _Obra_pv_W
            End Get
        End Property

        Public ReadOnly Property Mes_pv() As AggregateParameter
            Get
                If _Mes_pv_W Is Nothing Then
                    _Mes_pv_W = TearOff.Mes_pv
                End If
                Return _Mes_pv_W
            End Get
        End Property

        Public ReadOnly Property Prod_pv() As AggregateParameter
            Get
                If _Prod_pv_W Is Nothing Then
                    _Prod_pv_W = TearOff.Prod_pv
                End If
                Return _Prod_pv_W
            End Get
        End Property

        Public ReadOnly Property Contrato_pv() As AggregateParameter
            Get
                If _Contrato_pv_W Is Nothing Then
                    _Contrato_pv_W = TearOff.Contrato_pv
                End If
                Return _Contrato_pv_W
            End Get
        End Property

        Public ReadOnly Property Plano_pv() As AggregateParameter
            Get
                If _Plano_pv_W Is Nothing Then
                    _Plano_pv_W = TearOff.Plano_pv
                End If
                Return _Plano_pv_W
            End Get
        End Property

        Public ReadOnly Property NVen_pv() As AggregateParameter
            Get
                If _NVen_pv_W Is Nothing Then
                    _NVen_pv_W = TearOff.NVen_pv
                End If
                Return _NVen_pv_W
            End Get
        End Property

        Public ReadOnly Property DtVen_pv() As AggregateParameter
            Get
                If _DtVen_pv_W Is Nothing Then
                    _DtVen_pv_W = TearOff.DtVen_pv
                End If
                Return _DtVen_pv_W
            End Get
        End Property

        Public ReadOnly Property Qdade_pv() As AggregateParameter
            Get
                If _Qdade_pv_W Is Nothing Then
                    ' Same caching for Qdade_pv.
                    _Qdade_pv_W = TearOff.Qdade_pv
                End If
                Return _Qdade_pv_W
            End Get
        End Property

        Public ReadOnly Property Preco_pv() As AggregateParameter
            Get
                If _Preco_pv_W Is Nothing Then
                    _Preco_pv_W = TearOff.Preco_pv
                End If
                Return _Preco_pv_W
            End Get
        End Property

        Public ReadOnly Property QtdeVen_pv() As AggregateParameter
            Get
                If _QtdeVen_pv_W Is Nothing Then
                    _QtdeVen_pv_W = TearOff.QtdeVen_pv
                End If
                Return _QtdeVen_pv_W
            End Get
        End Property

        Public ReadOnly Property ObraSi_pv() As AggregateParameter
            Get
                If _ObraSi_pv_W Is Nothing Then
                    _ObraSi_pv_W = TearOff.ObraSi_pv
                End If
                Return _ObraSi_pv_W
            End Get
        End Property

        Public ReadOnly Property InsumoSI_pv() As AggregateParameter
            Get
                If _InsumoSI_pv_W Is Nothing Then
                    _InsumoSI_pv_W = TearOff.InsumoSI_pv
                End If
                Return _InsumoSI_pv_W
            End Get
        End Property

        Public ReadOnly Property Anexos_pv() As AggregateParameter
            Get
                If _Anexos_pv_W Is Nothing Then
                    _Anexos_pv_W = TearOff.Anexos_pv
                End If
                Return _Anexos_pv_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pv() As AggregateParameter
            Get
                If _UsrCad_pv_W Is Nothing Then
                    _UsrCad_pv_W = TearOff.UsrCad_pv
                End If
                Return _UsrCad_pv_W
            End Get
        End Property

        Public ReadOnly Property DataCad_pv() As AggregateParameter
            Get
                If _DataCad_pv_W Is Nothing Then
                    _DataCad_pv_W = TearOff.DataCad_pv
                End If
                Return _DataCad_pv_W
            End Get
        End Property

        Public ReadOnly Property EmpresaSi_pv() As AggregateParameter
            Get
                If _EmpresaSi_pv_W Is Nothing Then
                    _EmpresaSi_pv_W = TearOff.EmpresaSi_pv
                End If
                Return _EmpresaSi_pv_W
            End Get
        End Property

        Public ReadOnly Property NumVenda_pv() As AggregateParameter
            Get
                If _NumVenda_pv_W Is Nothing Then
                    _NumVenda_pv_W = TearOff.NumVenda_pv
                End If
                Return _NumVenda_pv_W
            End Get
        End Property

        Public ReadOnly Property Status_pv() As AggregateParameter
            Get
                If _Status_pv_W Is Nothing Then
                    ' Last cached aggregate property.
                    _Status_pv_W = TearOff.Status_pv
                End If
                Return _Status_pv_W
            End Get
        End Property

        ''' <summary>
        ''' One cached aggregate per column. AggregateClauseReset is the only place these are
        ''' cleared.
        ''' </summary>
        Private _Empresa_pv_W As AggregateParameter = Nothing
        Private _Obra_pv_W As AggregateParameter = Nothing
        Private _Mes_pv_W As AggregateParameter = Nothing
        Private _Prod_pv_W As AggregateParameter = Nothing
        Private _Contrato_pv_W As AggregateParameter = Nothing
        Private _Plano_pv_W As AggregateParameter = Nothing
        Private _NVen_pv_W As AggregateParameter = Nothing
        Private _DtVen_pv_W As AggregateParameter = Nothing
        Private _Qdade_pv_W As AggregateParameter = Nothing
        Private _Preco_pv_W As AggregateParameter = Nothing
        Private _QtdeVen_pv_W As AggregateParameter = Nothing
        Private _ObraSi_pv_W As AggregateParameter = Nothing
        Private _InsumoSI_pv_W As AggregateParameter = Nothing
        Private _Anexos_pv_W As AggregateParameter = Nothing
        Private _UsrCad_pv_W As AggregateParameter = Nothing
        Private _DataCad_pv_W As AggregateParameter = Nothing
        Private _EmpresaSi_pv_W As AggregateParameter = Nothing
        Private _NumVenda_pv_W As AggregateParameter = Nothing
        Private _Status_pv_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregates and flushes Query's aggregate parameters together, for
        ''' the same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()
            _Empresa_pv_W = Nothing
            _Obra_pv_W = Nothing
            _Mes_pv_W = Nothing
            _Prod_pv_W = Nothing
            _Contrato_pv_W = Nothing
            _Plano_pv_W = Nothing
            _NVen_pv_W = Nothing
            _DtVen_pv_W = Nothing
            _Qdade_pv_W = Nothing
            _Preco_pv_W = Nothing
            _QtdeVen_pv_W = Nothing
            _ObraSi_pv_W = Nothing
            _InsumoSI_pv_W = Nothing
            _Anexos_pv_W = Nothing
            _UsrCad_pv_W = Nothing
            _DataCad_pv_W = Nothing
            _EmpresaSi_pv_W = Nothing
            _NumVenda_pv_W = Nothing
            _Status_pv_W = Nothing
            ' Called after the cache fields are cleared, so cache and Query are emptied together.
            Me._entity.Query.FlushAggregateParameters()
        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                ' Created once per AggregateClause.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property
    End Class
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list. Conditions live in the JoinParameter's
    ''' JoinConditions, keyed by column text, so asking twice for the same column returns the
    ''' stored condition instead of adding another.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Per-instance caches of the conditions returned by the column properties below.
        ''' </summary>
        Private _Empresa_pv_J As JoinCondition = Nothing
        Private _Obra_pv_J As JoinCondition = Nothing
        Private _Mes_pv_J As JoinCondition = Nothing
        Private _Prod_pv_J As JoinCondition = Nothing
        Private _Contrato_pv_J As JoinCondition = Nothing
        Private _Plano_pv_J As JoinCondition = Nothing
        Private _NVen_pv_J As JoinCondition = Nothing
        Private _DtVen_pv_J As JoinCondition = Nothing
        Private _Qdade_pv_J As JoinCondition = Nothing
        Private _Preco_pv_J As JoinCondition = Nothing
        Private _QtdeVen_pv_J As JoinCondition = Nothing
        Private _ObraSi_pv_J As JoinCondition = Nothing
        Private _InsumoSI_pv_J As JoinCondition = Nothing
        Private _Anexos_pv_J As JoinCondition = Nothing
        Private _UsrCad_pv_J As JoinCondition = Nothing
        Private _DataCad_pv_J As JoinCondition = Nothing
        Private _EmpresaSi_pv_J As JoinCondition = Nothing
        Private _NumVenda_pv_J As JoinCondition = Nothing
        Private _Status_pv_J As JoinCondition = Nothing
        ''' <summary>
        ''' The shared join record. Result columns and conditions are stored here, not in this
        ''' wrapper.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' JoinsProxy.Item creates a new JoinClause on every lookup. The per-column caches here
        ''' therefore last only as long as this instance, while the conditions themselves stay
        ''' in JParameter.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' Keeps only the reference. Creating a JoinClause adds nothing to the join.
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' TearOff is given the JoinParameter, not this JoinClause, so its conditions
                    ' go directly into the shared record.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the columns this join returns.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Changes the shared JoinParameter, so every JoinClause over the same alias sees the
            ' new column.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Also acts on the shared JoinParameter, affecting all wrappers of this alias.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only subclasses can drop all conditions. It also sets the cached
        ''' _..._J fields back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Empties the shared condition list but resets only this instance's caches. Another
            ' JoinClause over the same parameter keeps references to conditions that are no longer
            ' in the list.
            _joinparameter.JoinConditions.Clear()
            _Empresa_pv_J = Nothing
            _Obra_pv_J = Nothing
            _Mes_pv_J = Nothing
            _Prod_pv_J = Nothing
            _Contrato_pv_J = Nothing
            _Plano_pv_J = Nothing
            _NVen_pv_J = Nothing
            _DtVen_pv_J = Nothing
            _Qdade_pv_J = Nothing
            _Preco_pv_J = Nothing
            _QtdeVen_pv_J = Nothing
            _ObraSi_pv_J = Nothing
            _InsumoSI_pv_J = Nothing
            _Anexos_pv_J = Nothing
            _UsrCad_pv_J = Nothing
            _DataCad_pv_J = Nothing
            _EmpresaSi_pv_J = Nothing
            _NumVenda_pv_J = Nothing
            _Status_pv_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String
            ' A Nothing FromJoinClause gives the bare name. For example, Parameters.Obra_pv
            ' becomes "Obra_pv", while a FromJoinClause with JoinedAlias "V" gives
            ' "[V].[Obra_pv]".
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' The bare-name key is the same one the TearOff properties use.
            ' AddJoinCondition(Nothing, Parameters.Obra_pv) and TearOff.Obra_pv therefore
            ' return the same condition, whichever was created first. The TearOff version
            ' passes "PlanVenProd" as its last constructor argument, while this one passes
            ' Nothing.
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = _joinparameter.JoinConditions(columnName)
            Else
                ' Operand matters only when a new condition is created. If the key already exists,
                ' the stored condition comes back with its original operand, so a second call with
                ' a different operand changes nothing.
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Stored in the shared JoinParameter under columnName, which is the key later
                ' lookups test with ContainsKey.
                _joinparameter.AddJoinCondition(condition)
            End If
            Return condition
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. TearOff would return the same stored condition
        ''' anyway, because it looks the key up first.
        ''' </summary>
        Public ReadOnly Property Empresa_pv() As JoinCondition
            Get
                If _Empresa_pv_J Is Nothing Then
                    ' The first read goes through TearOff, which adds the condition only if the
                    ' key is absent.
                    _Empresa_pv_J = TearOff.Empresa_pv
                End If
                Return _Empresa_pv_J
            End Get
        End Property

        Public ReadOnly Property Obra_pv() As JoinCondition
            Get
                If _Obra_pv_J Is Nothing Then
                    _Obra_pv_J = TearOff.Obra_pv
                End If
                Return _Obra_pv_J
            End Get
        End Property

        Public ReadOnly Property Mes_pv() As JoinCondition
            Get
                If _Mes_pv_J Is Nothing Then
                    _Mes_pv_J = TearOff.Mes_pv
                End If
                Return _Mes_pv_J
            End Get
        End Property

        Public ReadOnly Property Prod_pv() As JoinCondition
            Get
                If _Prod_pv_J Is Nothing Then
                    _Prod_pv_J = TearOff.Prod_pv
                End If
                Return _Prod_pv_J
            End Get
        End Property

        Public ReadOnly Property Contrato_pv() As JoinCondition
            Get
                If _Contrato_pv_J Is Nothing Then
                    _Contrato_pv_J = TearOff.Contrato_pv
                End If
                Return _Contrato_pv_J
            End Get
        End Property

        Public ReadOnly Property Plano_pv() As JoinCondition
            Get
                If _Plano_pv_J Is Nothing Then
                    _Plano_pv_J = TearOff.Plano_pv
                End If
                Return _Plano_pv_J
            End Get
        End Property

        Public ReadOnly Property NVen_pv() As JoinCondition
            Get
                If _NVen_pv_J Is Nothing Then
                    _NVen_pv_J = TearOff.NVen_pv
                End If
                Return _NVen_pv_J
            End Get
        End Property

        Public ReadOnly Property DtVen_pv() As JoinCondition
            Get
                If _DtVen_pv_J Is Nothing Then
                    ' Same caching. A condition already created through AddJoinCondition(Nothing,
                    ' Parameters.DtVen_pv) is the one returned.
                    _DtVen_pv_J = TearOff.DtVen_pv
                End If
                Return _DtVen_pv_J
            End Get
        End Property

        Public ReadOnly Property Qdade_pv() As JoinCondition
            Get
                If _Qdade_pv_J Is Nothing Then
                    _Qdade_pv_J = TearOff.Qdade_pv
                End If
                Return _Qdade_pv_J
            End Get
        End Property

        Public ReadOnly Property Preco_pv() As JoinCondition
            Get
                If _Preco_pv_J Is Nothing Then
                    _Preco_pv_J = TearOff.Preco_pv
                End If
                Return _Preco_pv_J
            End Get
        End Property

        Public ReadOnly Property QtdeVen_pv() As JoinCondition
            Get
                If _QtdeVen_pv_J Is Nothing Then
                    _QtdeVen_pv_J = TearOff.QtdeVen_pv
                End If
                Return _QtdeVen_pv_J
            End Get
        End Property

        Public ReadOnly Property ObraSi_pv() As JoinCondition
            Get
                If _ObraSi_pv_J Is Nothing Then
                    _ObraSi_pv_J = TearOff.ObraSi_pv
                End If
                Return _ObraSi_pv_J
            End Get
        End Property

        Public ReadOnly Property InsumoSI_pv() As JoinCondition
            Get
                If _InsumoSI_pv_J Is Nothing Then
                    _InsumoSI_pv_J = TearOff.InsumoSI_pv
                End If
                Return _InsumoSI_pv_J
            End Get
        End Property

        Public ReadOnly Property Anexos_pv() As JoinCondition
            Get
                If _Anexos_pv_J Is Nothing Then
                    _Anexos_pv_J = TearOff.Anexos_pv
                End If
                Return _Anexos_pv_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_pv() As JoinCondition
            Get
                If _UsrCad_pv_J Is Nothing Then
                    _UsrCad_pv_J = TearOff.UsrCad_pv
                End If
                Return _UsrCad_pv_J
            End Get
        End Property

        Public ReadOnly Property DataCad_pv() As JoinCondition
            Get
                If _DataCad_pv_J Is Nothing Then
                    _DataCad_pv_J = TearOff.DataCad_pv
                End If
                Return _DataCad_pv_J
            End Get
        End Property

        Public ReadOnly Property EmpresaSi_pv() As JoinCondition
            Get
                If _EmpresaSi_pv_J Is Nothing Then
                    _EmpresaSi_pv_J = TearOff.EmpresaSi_pv
                End If
                Return _EmpresaSi_pv_J
            End Get
        End Property

        Public ReadOnly Property NumVenda_pv() As JoinCondition
            Get
                If _NumVenda_pv_J Is Nothing Then
                    _NumVenda_pv_J = TearOff.NumVenda_pv
                End If
                Return _NumVenda_pv_J
            End Get
        End Property

        Public ReadOnly Property Status_pv() As JoinCondition
            Get
                If _Status_pv_J Is Nothing Then
                    ' Last cached join property.
                    _Status_pv_J = TearOff.Status_pv
                End If
                Return _Status_pv_J
            End Get
        End Property

        ''' <summary>
        ''' Per-column join conditions, keyed by bare column name and using the Equal operand. A
        ''' condition already stored under that key is returned instead of a new one. Unlike the
        ''' Where and Aggregate tear-offs, repeated reads here do not add duplicates.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' The JoinParameter itself, not a JoinClause. Conditions are read from and added to
            ''' its JoinConditions.
            ''' </summary>
            Private _clause As JoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_pv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    ' The key is the bare column name, the same string used as the condition's
                    ' first argument just below.
                    If _clause.JoinConditions.ContainsKey("Empresa_pv") Then
                        condition = _clause.JoinConditions("Empresa_pv")
                    Else
                        ' The empty string, False and Nothing match AddJoinCondition's arguments.
                        ' Only the last argument differs, naming this table.
                        condition = New JoinCondition("Empresa_pv", Parameters.Empresa_pv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVenProd")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Obra_pv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Obra_pv") Then
                        condition = _clause.JoinConditions("Obra_pv")
                    Else
                        condition = New JoinCondition("Obra_pv", Parameters.Obra_pv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVenProd")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Mes_pv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Mes_pv") Then
                        condition = _clause.JoinConditions("Mes_pv")
                    Else
                        condition = New JoinCondition("Mes_pv", Parameters.Mes_pv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVenProd")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Prod_pv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Prod_pv") Then
                        condition = _clause.JoinConditions("Prod_pv")
                    Else
                        condition = New JoinCondition("Prod_pv", Parameters.Prod_pv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVenProd")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Contrato_pv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Contrato_pv") Then
                        condition = _clause.JoinConditions("Contrato_pv")
                    Else
                        condition = New JoinCondition("Contrato_pv", Parameters.Contrato_pv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVenProd")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Plano_pv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Plano_pv") Then
                        condition = _clause.JoinConditions("Plano_pv")
                    Else
                        condition = New JoinCondition("Plano_pv", Parameters.Plano_pv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVenProd")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NVen_pv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NVen_pv") Then
                        condition = _clause.JoinConditions("NVen_pv")
                    Else
                        condition = New JoinCondition("NVen_pv", Parameters.NVen_pv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVenProd")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DtVen_pv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DtVen_pv") Then
                        condition = _clause.JoinConditions("DtVen_pv")
                    Else
                        condition = New JoinCondition("DtVen_pv", Parameters.DtVen_pv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVenProd")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Qdade_pv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Qdade_pv") Then
                        condition = _clause.JoinConditions("Qdade_pv")
                    Else
                        ' Data columns use the same look-up-then-add pattern as the keys.
                        condition = New JoinCondition("Qdade_pv", Parameters.Qdade_pv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVenProd")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Preco_pv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Preco_pv") Then
                        condition = _clause.JoinConditions("Preco_pv")
                    Else
                        condition = New JoinCondition("Preco_pv", Parameters.Preco_pv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVenProd")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property QtdeVen_pv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("QtdeVen_pv") Then
                        condition = _clause.JoinConditions("QtdeVen_pv")
                    Else
                        condition = New JoinCondition("QtdeVen_pv", Parameters.QtdeVen_pv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVenProd")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property ObraSi_pv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ObraSi_pv") Then
                        condition = _clause.JoinConditions("ObraSi_pv")
                    Else
                        condition = New JoinCondition("ObraSi_pv", Parameters.ObraSi_pv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVenProd")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property InsumoSI_pv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("InsumoSI_pv") Then
                        condition = _clause.JoinConditions("InsumoSI_pv")
                    Else
                        condition = New JoinCondition("InsumoSI_pv", Parameters.InsumoSI_pv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVenProd")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Anexos_pv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Anexos_pv") Then
                        condition = _clause.JoinConditions("Anexos_pv")
                    Else
                        condition = New JoinCondition("Anexos_pv", Parameters.Anexos_pv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVenProd")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property UsrCad_pv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrCad_pv") Then
                        condition = _clause.JoinConditions("UsrCad_pv")
                    Else
                        condition = New JoinCondition("UsrCad_pv", Parameters.UsrCad_pv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVenProd")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DataCad_pv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCad_pv") Then
                        condition = _clause.JoinConditions("DataCad_pv")
                    Else
                        condition = New JoinCondition("DataCad_pv", Parameters.DataCad_pv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVenProd")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property EmpresaSi_pv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("EmpresaSi_pv") Then
                        condition = _clause.JoinConditions("EmpresaSi_pv")
                    Else
                        condition = New JoinCondition("EmpresaSi_pv", Parameters.EmpresaSi_pv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVenProd")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumVenda_pv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumVenda_pv") Then
                        condition = _clause.JoinConditions("NumVenda_pv")
                    Else
                        condition = New JoinCondition("NumVenda_pv", Parameters.NumVenda_pv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVenProd")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Status_pv() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Status_pv") Then
                        condition = _clause.JoinConditions("Status_pv")
                    Else
                        ' Last per-column join condition. It follows the same pattern as the
                        ' others.
                        condition = New JoinCondition("Status_pv", Parameters.Status_pv, "", WhereParameter.Operand.Equal, False, Nothing, "PlanVenProd")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property
        End Class
    End Class

    ''' <summary>
    ''' The join list that the Joins property registers with Query. Indexing by alias returns
    ''' Nothing for an unknown alias; otherwise it returns a new JoinClause over the stored
    ''' JoinParameter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Shadows hides the base indexer only for references typed as JoinsProxy. Through a
        ''' ListJoinsParameter reference, the base Item is reached instead, and it does not return a
        ''' JoinClause.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Checked first so that an unknown alias gives Nothing instead of reaching the
                ' base indexer with a missing key.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is built on every lookup. Conditions added through it land
                    ' in the shared JoinParameter, so they stay visible to later lookups.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' Callers must test for Nothing before reading conditions or adding result
                    ' columns.
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

End Class
