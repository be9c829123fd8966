' Maps the RequisicaoCompra table onto a SqlClientEntity recordset. Typed and string column
' properties read and write the current row, and the nested Parameters class builds one ADODB
' parameter per column. The insert, update and delete commands are built from those parameters.
' Where, Aggregate and Joins are created on first use and register the columns the caller reads
' with the entity's Query, so a filtered load is shaped by which column properties are touched
' before the load runs. The Info-based methods validate a RequisicaoCompraInfo, send it through
' the base class and keep the loaded rows in step. QuerySource, set in the constructor, names the
' table in every statement built here.
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports System.Text
Imports UAUADODB
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Holds all the table-specific mapping; loading, finding, saving and cursor movement come from
''' SqlClientEntity, which this class configures through QuerySource and the overridden command and
''' key methods. Being MustInherit, it is only ever used through a derived type.
''' </summary>
Public MustInherit Class _RequisicaoCompra
  Inherits SqlClientEntity

  ''' <summary>
  ''' One Field slot per column, passed to GetField together with the matching ColumnNames constant
  ''' by every typed getter and setter. No code in this file assigns these slots directly. A new
  ''' column therefore needs both a MyFields property and a ColumnNames constant, and each accessor
  ''' must pair the slot and the constant of the same column.
  ''' </summary>
  Private fields As New MyFields
  ''' <summary>
  ''' Created on the first read of Where and then kept for the life of the entity; WhereClauseReset
  ''' empties what it holds but the same object stays in use.
  ''' </summary>
  Private _whereClause As WhereClause = Nothing
  ''' <summary>
  ''' Same create-on-first-read pattern as _whereClause, for the Aggregate property;
  ''' AggregateClauseReset empties it without replacing it.
  ''' </summary>
  Private _aggregateClause As AggregateClause = Nothing

  Public Sub New()
    ' The table name used without brackets in LoadAll, inside square brackets in LoadByPrimaryKey,
    ' GetInsertCommand and GetDeleteCommand, and passed along with every where parameter. Setting
    ' it in the constructor means it is in place before any of those can run.
    Me.QuerySource = "RequisicaoCompra"
  End Sub

  Public Overrides Sub AddNew()
    ' Plain delegation to the base class; the overload further down that takes a
    ' RequisicaoCompraInfo also fills the new row's columns, while this one leaves them as the
    ' base creates them.
    MyBase.AddNew()
  End Sub

  Public Function LoadAll() As Boolean

    ' Nothing is passed because the statement has no placeholders; unlike LoadByPrimaryKey, no
    ' declaration header is placed in front of the SELECT.
    Dim parameters As ListDictionary = Nothing

    ' Loads every row of the table into the recordset and returns what LoadFromSql returns. Here
    ' the table name goes in without square brackets, so it has to be a name that needs no
    ' quoting; adCmdText marks the string as SQL text rather than a stored procedure name.
    Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

  End Function

  ''' <summary>
  ''' Loads the row matching all three key columns together; the result is whatever LoadFromSql
  ''' returns.
  ''' </summary>
  Public Overridable Function LoadByPrimaryKey(ByVal Empresa_ReqComp As Int16, ByVal NumPed_ReqComp As Int32, ByVal Obra_ReqComp As String) As Boolean

    ' The dictionary maps each Parameter read from the Parameters class to its value, filled in
    ' the order Empresa, NumPed, Obra, the same order used by GetPrimaryKeyFields and
    ' GetDeleteCommand.
    Dim parameters As ListDictionary = New ListDictionary()
    parameters.Add(_RequisicaoCompra.Parameters.Empresa_ReqComp, Empresa_ReqComp)
    parameters.Add(_RequisicaoCompra.Parameters.NumPed_ReqComp, NumPed_ReqComp)
    parameters.Add(_RequisicaoCompra.Parameters.Obra_ReqComp, Obra_ReqComp)

    ' The header text produced from the three parameters is placed before the SELECT, so the
    ' statement sent to LoadFromSql carries it at its start.
    Dim SQLCabecalhoParametros As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

    Dim sql As String = ""
    ' sql is still empty when it is appended after WHERE, so this line yields the header plus
    ' SELECT * FROM [RequisicaoCompra] WHERE, and the condition itself comes from the next line.
    sql = SQLCabecalhoParametros + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sql

    ' The key condition comes from the base class; without this append the text would end in a
    ' bare WHERE and would not be valid SQL.
    sql += Me.GetWherePrimaryKey()

    ' The same dictionary that produced the header is handed to LoadFromSql, so the header and the
    ' values come from one set of parameters.
    Return MyBase.LoadFromSql(sql, parameters, UAUADODB.CommandTypeEnum.adCmdText)

  End Function

#Region "Shortcuts"

  ''' <summary>
  ''' Cached instance of the COM-facing column-name class, created on the first ColumnNamesCOM call.
  ''' </summary>
  Private apr As RequisicaoCompraColumnNames
  ''' <summary>
  ''' Returns the same RequisicaoCompraColumnNames object on every call after the first; that class
  ''' holds no fields of its own, only properties returning constants, so one instance serves all
  ''' callers.
  ''' </summary>
  Public Function ColumnNamesCOM() As RequisicaoCompraColumnNames
    If (apr Is Nothing) Then
      apr = New RequisicaoCompraColumnNames()
    End If
    Return apr
  End Function

#End Region

#Region "Properties"

  ''' <summary>
  ''' Typed accessor for the current row. The .NET type matches the parameter type declared for the
  ''' same column: SmallInt columns are Short, Int columns Integer, TinyInt columns Byte, VarChar
  ''' String and DateTime DateTime. The Get and Set helper used must match that type.
  ''' </summary>
  Public Overridable Property Empresa_ReqComp() As Short
    Get
      ' The getter reads whatever row the cursor is on, so callers position the recordset first,
      ' for example with Item or FindByPrimaryKey.
      Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ReqComp, ColumnNames.Empresa_ReqComp))
    End Get
    Set(ByVal Value As Short)
      MyBase.SetShort(MyBase.GetField(fields.Empresa_ReqComp, ColumnNames.Empresa_ReqComp), Value)
    End Set
  End Property

  ''' <summary>
  ''' Obra_ReqComp is the only String column; its parameter is VarChar of length 5, and it is the
  ''' one field ValidaDadosNotNull checks.
  ''' </summary>
  Public Overridable Property Obra_ReqComp() As String
    Get
      Return MyBase.GetString(MyBase.GetField(fields.Obra_ReqComp, ColumnNames.Obra_ReqComp))
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(fields.Obra_ReqComp, ColumnNames.Obra_ReqComp), Value)
    End Set
  End Property

  ''' <summary>
  ''' Integer key column; LoadByPrimaryKey and Delete take it as Int32, which is the same type as
  ''' Integer.
  ''' </summary>
  Public Overridable Property NumPed_ReqComp() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(fields.NumPed_ReqComp, ColumnNames.NumPed_ReqComp))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(fields.NumPed_ReqComp, ColumnNames.NumPed_ReqComp), Value)
    End Set
  End Property

  Public Overridable Property Num_ReqComp() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(fields.Num_ReqComp, ColumnNames.Num_ReqComp))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(fields.Num_ReqComp, ColumnNames.Num_ReqComp), Value)
    End Set
  End Property

  Public Overridable Property CodForn_ReqComp() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(fields.CodForn_ReqComp, ColumnNames.CodForn_ReqComp))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(fields.CodForn_ReqComp, ColumnNames.CodForn_ReqComp), Value)
    End Set
  End Property

  ''' <summary>
  ''' Byte columns use GetByte and SetByte and pair with the TinyInt parameters in the Parameters
  ''' class.
  ''' </summary>
  Public Overridable Property Estagio_ReqComp() As Byte
    Get
      Return MyBase.GetByte(MyBase.GetField(fields.Estagio_ReqComp, ColumnNames.Estagio_ReqComp))
    End Get
    Set(ByVal Value As Byte)
      MyBase.SetByte(MyBase.GetField(fields.Estagio_ReqComp, ColumnNames.Estagio_ReqComp), Value)
    End Set
  End Property

  Public Overridable Property NumOC_ReqComp() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(fields.NumOC_ReqComp, ColumnNames.NumOC_ReqComp))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(fields.NumOC_ReqComp, ColumnNames.NumOC_ReqComp), Value)
    End Set
  End Property

  Public Overridable Property NumAc_ReqComp() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(fields.NumAc_ReqComp, ColumnNames.NumAc_ReqComp))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(fields.NumAc_ReqComp, ColumnNames.NumAc_ReqComp), Value)
    End Set
  End Property

  Public Overridable Property NumPedFrete_ReqComp() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(fields.NumPedFrete_ReqComp, ColumnNames.NumPedFrete_ReqComp))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(fields.NumPedFrete_ReqComp, ColumnNames.NumPedFrete_ReqComp), Value)
    End Set
  End Property

  Public Overridable Property Confirmada_ReqComp() As Byte
    Get
      Return MyBase.GetByte(MyBase.GetField(fields.Confirmada_ReqComp, ColumnNames.Confirmada_ReqComp))
    End Get
    Set(ByVal Value As Byte)
      MyBase.SetByte(MyBase.GetField(fields.Confirmada_ReqComp, ColumnNames.Confirmada_ReqComp), Value)
    End Set
  End Property

  Public Overridable Property Tipo_ReqComp() As Byte
    Get
      Return MyBase.GetByte(MyBase.GetField(fields.Tipo_ReqComp, ColumnNames.Tipo_ReqComp))
    End Get
    Set(ByVal Value As Byte)
      MyBase.SetByte(MyBase.GetField(fields.Tipo_ReqComp, ColumnNames.Tipo_ReqComp), Value)
    End Set
  End Property

  Public Overridable Property NumReqG_ReqComp() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(fields.NumReqG_ReqComp, ColumnNames.NumReqG_ReqComp))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(fields.NumReqG_ReqComp, ColumnNames.NumReqG_ReqComp), Value)
    End Set
  End Property

  Public Overridable Property Origem_ReqComp() As Byte
    Get
      Return MyBase.GetByte(MyBase.GetField(fields.Origem_ReqComp, ColumnNames.Origem_ReqComp))
    End Get
    Set(ByVal Value As Byte)
      MyBase.SetByte(MyBase.GetField(fields.Origem_ReqComp, ColumnNames.Origem_ReqComp), Value)
    End Set
  End Property

  Public Overridable Property ReqFatDireto_ReqComp() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(fields.ReqFatDireto_ReqComp, ColumnNames.ReqFatDireto_ReqComp))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(fields.ReqFatDireto_ReqComp, ColumnNames.ReqFatDireto_ReqComp), Value)
    End Set
  End Property

  ''' <summary>
  ''' Short column paired with a SmallInt parameter, like Empresa_ReqComp.
  ''' </summary>
  Public Overridable Property DiasPgtoAposEmissaoNF_ReqComp() As Short
    Get
      Return MyBase.GetShort(MyBase.GetField(fields.DiasPgtoAposEmissaoNF_ReqComp, ColumnNames.DiasPgtoAposEmissaoNF_ReqComp))
    End Get
    Set(ByVal Value As Short)
      MyBase.SetShort(MyBase.GetField(fields.DiasPgtoAposEmissaoNF_ReqComp, ColumnNames.DiasPgtoAposEmissaoNF_ReqComp), Value)
    End Set
  End Property

  Public Overridable Property ControlaEst_ReqComp() As Byte
    Get
      Return MyBase.GetByte(MyBase.GetField(fields.ControlaEst_ReqComp, ColumnNames.ControlaEst_ReqComp))
    End Get
    Set(ByVal Value As Byte)
      MyBase.SetByte(MyBase.GetField(fields.ControlaEst_ReqComp, ColumnNames.ControlaEst_ReqComp), Value)
    End Set
  End Property

  Public Overridable Property AcompEnt_ReqComp() As Byte
    Get
      Return MyBase.GetByte(MyBase.GetField(fields.AcompEnt_ReqComp, ColumnNames.AcompEnt_ReqComp))
    End Get
    Set(ByVal Value As Byte)
      MyBase.SetByte(MyBase.GetField(fields.AcompEnt_ReqComp, ColumnNames.AcompEnt_ReqComp), Value)
    End Set
  End Property

  ''' <summary>
  ''' DateTime columns go through GetDateTime and SetDateTime and pair with DateTime parameters of
  ''' size 0.
  ''' </summary>
  Public Overridable Property DtPrevisaoEnt_ReqComp() As DateTime
    Get
      Return MyBase.GetDateTime(MyBase.GetField(fields.DtPrevisaoEnt_ReqComp, ColumnNames.DtPrevisaoEnt_ReqComp))
    End Get
    Set(ByVal Value As DateTime)
      MyBase.SetDateTime(MyBase.GetField(fields.DtPrevisaoEnt_ReqComp, ColumnNames.DtPrevisaoEnt_ReqComp), Value)
    End Set
  End Property

  Public Overridable Property DtVencimento_ReqComp() As DateTime
    Get
      Return MyBase.GetDateTime(MyBase.GetField(fields.DtVencimento_ReqComp, ColumnNames.DtVencimento_ReqComp))
    End Get
    Set(ByVal Value As DateTime)
      MyBase.SetDateTime(MyBase.GetField(fields.DtVencimento_ReqComp, ColumnNames.DtVencimento_ReqComp), Value)
    End Set
  End Property

#End Region

#Region "String Properties"

  ''' <summary>
  ''' Text view of the same column: a null column reads as an empty string, and assigning an empty
  ''' string sets the column to null instead of converting it. So reading back an empty value and
  ''' writing it again keeps the column null.
  ''' </summary>
  Public Overridable Property s_Empresa_ReqComp() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.Empresa_ReqComp) Then
        Return String.Empty
      Else
        ' Only reached for a non-null column, so the conversion helper is never handed a null
        ' column.
        Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ReqComp, ColumnNames.Empresa_ReqComp))
      End If
    End Get
    Set(ByVal Value As String)
      ' In Visual Basic, comparing a String that is Nothing with = against String.Empty gives
      ' True, so assigning Nothing also sets the column to null.
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.Empresa_ReqComp)
      Else
        ' Non-empty text is converted by SetShortAsString and stored through the typed property,
        ' so it ends up in SetShort exactly as a direct assignment of a Short would.
        Me.Empresa_ReqComp = MyBase.SetShortAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Because empty text means null here, an empty Obra code cannot be stored through this property;
  ''' assigning "" always leaves the column null.
  ''' </summary>
  Public Overridable Property s_Obra_ReqComp() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.Obra_ReqComp) Then
        Return String.Empty
      Else
        Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_ReqComp, ColumnNames.Obra_ReqComp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.Obra_ReqComp)
      Else
        ' Non-empty text still passes through SetStringAsString before reaching the typed
        ' Obra_ReqComp setter, so any handling that helper does applies here too.
        Me.Obra_ReqComp = MyBase.SetStringAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_NumPed_ReqComp() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.NumPed_ReqComp) Then
        Return String.Empty
      Else
        Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPed_ReqComp, ColumnNames.NumPed_ReqComp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.NumPed_ReqComp)
      Else
        Me.NumPed_ReqComp = MyBase.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Same null rule as the other string properties: reading a null column returns String.Empty,
  ''' never a conversion of the missing value.
  ''' </summary>
  Public Overridable Property s_Num_ReqComp() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.Num_ReqComp) Then
        Return String.Empty
      Else
        Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ReqComp, ColumnNames.Num_ReqComp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.Num_ReqComp)
      Else
        Me.Num_ReqComp = MyBase.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_CodForn_ReqComp() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.CodForn_ReqComp) Then
        Return String.Empty
      Else
        Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodForn_ReqComp, ColumnNames.CodForn_ReqComp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.CodForn_ReqComp)
      Else
        Me.CodForn_ReqComp = MyBase.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Byte columns are converted with SetByteAsString before reaching the typed setter; an empty
  ''' string never reaches that conversion.
  ''' </summary>
  Public Overridable Property s_Estagio_ReqComp() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.Estagio_ReqComp) Then
        Return String.Empty
      Else
        Return MyBase.GetByteAsString(MyBase.GetField(fields.Estagio_ReqComp, ColumnNames.Estagio_ReqComp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.Estagio_ReqComp)
      Else
        Me.Estagio_ReqComp = MyBase.SetByteAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_NumOC_ReqComp() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.NumOC_ReqComp) Then
        Return String.Empty
      Else
        Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOC_ReqComp, ColumnNames.NumOC_ReqComp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.NumOC_ReqComp)
      Else
        Me.NumOC_ReqComp = MyBase.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_NumAc_ReqComp() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.NumAc_ReqComp) Then
        Return String.Empty
      Else
        Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAc_ReqComp, ColumnNames.NumAc_ReqComp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.NumAc_ReqComp)
      Else
        Me.NumAc_ReqComp = MyBase.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_NumPedFrete_ReqComp() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.NumPedFrete_ReqComp) Then
        Return String.Empty
      Else
        Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPedFrete_ReqComp, ColumnNames.NumPedFrete_ReqComp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.NumPedFrete_ReqComp)
      Else
        Me.NumPedFrete_ReqComp = MyBase.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_Confirmada_ReqComp() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.Confirmada_ReqComp) Then
        Return String.Empty
      Else
        Return MyBase.GetByteAsString(MyBase.GetField(fields.Confirmada_ReqComp, ColumnNames.Confirmada_ReqComp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.Confirmada_ReqComp)
      Else
        Me.Confirmada_ReqComp = MyBase.SetByteAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_Tipo_ReqComp() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.Tipo_ReqComp) Then
        Return String.Empty
      Else
        Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_ReqComp, ColumnNames.Tipo_ReqComp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.Tipo_ReqComp)
      Else
        Me.Tipo_ReqComp = MyBase.SetByteAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_NumReqG_ReqComp() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.NumReqG_ReqComp) Then
        Return String.Empty
      Else
        Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumReqG_ReqComp, ColumnNames.NumReqG_ReqComp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.NumReqG_ReqComp)
      Else
        Me.NumReqG_ReqComp = MyBase.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_Origem_ReqComp() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.Origem_ReqComp) Then
        Return String.Empty
      Else
        Return MyBase.GetByteAsString(MyBase.GetField(fields.Origem_ReqComp, ColumnNames.Origem_ReqComp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.Origem_ReqComp)
      Else
        Me.Origem_ReqComp = MyBase.SetByteAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_ReqFatDireto_ReqComp() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.ReqFatDireto_ReqComp) Then
        Return String.Empty
      Else
        Return MyBase.GetIntegerAsString(MyBase.GetField(fields.ReqFatDireto_ReqComp, ColumnNames.ReqFatDireto_ReqComp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.ReqFatDireto_ReqComp)
      Else
        Me.ReqFatDireto_ReqComp = MyBase.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_DiasPgtoAposEmissaoNF_ReqComp() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.DiasPgtoAposEmissaoNF_ReqComp) Then
        Return String.Empty
      Else
        Return MyBase.GetShortAsString(MyBase.GetField(fields.DiasPgtoAposEmissaoNF_ReqComp, ColumnNames.DiasPgtoAposEmissaoNF_ReqComp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.DiasPgtoAposEmissaoNF_ReqComp)
      Else
        Me.DiasPgtoAposEmissaoNF_ReqComp = MyBase.SetShortAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_ControlaEst_ReqComp() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.ControlaEst_ReqComp) Then
        Return String.Empty
      Else
        Return MyBase.GetByteAsString(MyBase.GetField(fields.ControlaEst_ReqComp, ColumnNames.ControlaEst_ReqComp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.ControlaEst_ReqComp)
      Else
        Me.ControlaEst_ReqComp = MyBase.SetByteAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_AcompEnt_ReqComp() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.AcompEnt_ReqComp) Then
        Return String.Empty
      Else
        Return MyBase.GetByteAsString(MyBase.GetField(fields.AcompEnt_ReqComp, ColumnNames.AcompEnt_ReqComp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.AcompEnt_ReqComp)
      Else
        Me.AcompEnt_ReqComp = MyBase.SetByteAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Date text is formatted by GetDateTimeAsString and parsed by SetDateTimeAsString, so whether a
  ''' value read here can be written back unchanged depends on those base helpers agreeing on a
  ''' format.
  ''' </summary>
  Public Overridable Property s_DtPrevisaoEnt_ReqComp() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.DtPrevisaoEnt_ReqComp) Then
        Return String.Empty
      Else
        Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtPrevisaoEnt_ReqComp, ColumnNames.DtPrevisaoEnt_ReqComp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.DtPrevisaoEnt_ReqComp)
      Else
        Me.DtPrevisaoEnt_ReqComp = MyBase.SetDateTimeAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Same pattern as s_DtPrevisaoEnt_ReqComp: null reads as empty, and empty or Nothing writes a
  ''' null column.
  ''' </summary>
  Public Overridable Property s_DtVencimento_ReqComp() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.DtVencimento_ReqComp) Then
        Return String.Empty
      Else
        Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtVencimento_ReqComp, ColumnNames.DtVencimento_ReqComp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.DtVencimento_ReqComp)
      Else
        Me.DtVencimento_ReqComp = MyBase.SetDateTimeAsString(Value)
      End If
    End Set
  End Property

#End Region

#Region "Where and Aggregate"

  ''' <summary>
  ''' One WhereClause per entity, built around Me so that its column properties add parameters to
  ''' this entity's Query as they are first read.
  ''' </summary>
  Public ReadOnly Property Where As WhereClause
    Get
      If _whereClause Is Nothing Then
        _whereClause = New WhereClause(Me)
      End If

      Return _whereClause
    End Get
  End Property

  ''' <summary>
  ''' One AggregateClause per entity, built around Me; its column properties add aggregate
  ''' parameters to this entity's Query on first read.
  ''' </summary>
  Public ReadOnly Property Aggregate As AggregateClause
    Get
      If _aggregateClause Is Nothing Then
        _aggregateClause = New AggregateClause(Me)
      End If

      Return _aggregateClause
    End Get
  End Property

#End Region

#Region "Parameters"

  ''' <summary>
  ''' Factory for the ADODB parameter of each column. Every name is "@" plus the column name, which
  ''' GetInsertCommand and AddJoinCondition rely on when they strip the "@" to recover the column
  ''' name.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)>
  Public Class Parameters

    Public Shared ReadOnly Property Empresa_ReqComp As UAUADODB.Parameter
      Get
        ' Every read calls CriaADODBAParameter again, since nothing is cached in this class. Size
        ' 0 is passed for every fixed-length type; only Obra_ReqComp gives a length.
        Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ReqComp", SqlDbType.SmallInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property Obra_ReqComp As UAUADODB.Parameter
      Get
        ' VarChar of length 5, paired with the String property Obra_ReqComp; it is also one of the
        ' three key parameters.
        Return UAUADODBUtil.CriaADODBAParameter("@Obra_ReqComp", SqlDbType.VarChar, 5)
      End Get
    End Property

    Public Shared ReadOnly Property NumPed_ReqComp As UAUADODB.Parameter
      Get
        ' Int parameter for one of the three key columns; LoadByPrimaryKey and GetDeleteCommand
        ' both read it in second place.
        Return UAUADODBUtil.CriaADODBAParameter("@NumPed_ReqComp", SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property Num_ReqComp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Num_ReqComp", SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property CodForn_ReqComp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@CodForn_ReqComp", SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property Estagio_ReqComp As UAUADODB.Parameter
      Get
        ' TinyInt parameters pair with the Byte properties of the row.
        Return UAUADODBUtil.CriaADODBAParameter("@Estagio_ReqComp", SqlDbType.TinyInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property NumOC_ReqComp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@NumOC_ReqComp", SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property NumAc_ReqComp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@NumAc_ReqComp", SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property NumPedFrete_ReqComp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@NumPedFrete_ReqComp", SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property Confirmada_ReqComp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Confirmada_ReqComp", SqlDbType.TinyInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property Tipo_ReqComp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Tipo_ReqComp", SqlDbType.TinyInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property NumReqG_ReqComp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@NumReqG_ReqComp", SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property Origem_ReqComp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Origem_ReqComp", SqlDbType.TinyInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property ReqFatDireto_ReqComp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@ReqFatDireto_ReqComp", SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property DiasPgtoAposEmissaoNF_ReqComp As UAUADODB.Parameter
      Get
        ' SmallInt, like Empresa_ReqComp, pairing with a Short property.
        Return UAUADODBUtil.CriaADODBAParameter("@DiasPgtoAposEmissaoNF_ReqComp", SqlDbType.SmallInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property ControlaEst_ReqComp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@ControlaEst_ReqComp", SqlDbType.TinyInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property AcompEnt_ReqComp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@AcompEnt_ReqComp", SqlDbType.TinyInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property DtPrevisaoEnt_ReqComp As UAUADODB.Parameter
      Get
        ' DateTime parameters use size 0 like the other fixed-length types.
        Return UAUADODBUtil.CriaADODBAParameter("@DtPrevisaoEnt_ReqComp", SqlDbType.DateTime, 0)
      End Get
    End Property

    Public Shared ReadOnly Property DtVencimento_ReqComp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@DtVencimento_ReqComp", SqlDbType.DateTime, 0)
      End Get
    End Property

  End Class

#End Region

#Region "ColumnNames"

  ''' <summary>
  ''' COM-facing copy of ColumnNames, where each property returns the matching constant.
  ''' ComClass builds the interface exposed to COM.
  ''' </summary>
  <Microsoft.VisualBasic.ComClass()> _
  Public Class RequisicaoCompraColumnNames

    ''' <summary>
    ''' A public constructor with no arguments is what lets COM clients create this class.
    ''' </summary>
    Public Sub New()
    End Sub

    Public ReadOnly Property Empresa_ReqComp() As String
      Get
        ' Each property forwards to the ColumnNames constant of the same name, so the COM view
        ' always returns the same text as the constants.
        Return ColumnNames.Empresa_ReqComp
      End Get
    End Property

    Public ReadOnly Property Obra_ReqComp() As String
      Get
        Return ColumnNames.Obra_ReqComp
      End Get
    End Property

    Public ReadOnly Property NumPed_ReqComp() As String
      Get
        Return ColumnNames.NumPed_ReqComp
      End Get
    End Property

    Public ReadOnly Property Num_ReqComp() As String
      Get
        Return ColumnNames.Num_ReqComp
      End Get
    End Property

    Public ReadOnly Property CodForn_ReqComp() As String
      Get
        Return ColumnNames.CodForn_ReqComp
      End Get
    End Property

    Public ReadOnly Property Estagio_ReqComp() As String
      Get
        Return ColumnNames.Estagio_ReqComp
      End Get
    End Property

    Public ReadOnly Property NumOC_ReqComp() As String
      Get
        Return ColumnNames.NumOC_ReqComp
      End Get
    End Property

    Public ReadOnly Property NumAc_ReqComp() As String
      Get
        Return ColumnNames.NumAc_ReqComp
      End Get
    End Property

    Public ReadOnly Property NumPedFrete_ReqComp() As String
      Get
        Return ColumnNames.NumPedFrete_ReqComp
      End Get
    End Property

    Public ReadOnly Property Confirmada_ReqComp() As String
      Get
        Return ColumnNames.Confirmada_ReqComp
      End Get
    End Property

    Public ReadOnly Property Tipo_ReqComp() As String
      Get
        Return ColumnNames.Tipo_ReqComp
      End Get
    End Property

    Public ReadOnly Property NumReqG_ReqComp() As String
      Get
        Return ColumnNames.NumReqG_ReqComp
      End Get
    End Property

    Public ReadOnly Property Origem_ReqComp() As String
      Get
        Return ColumnNames.Origem_ReqComp
      End Get
    End Property

    Public ReadOnly Property ReqFatDireto_ReqComp() As String
      Get
        Return ColumnNames.ReqFatDireto_ReqComp
      End Get
    End Property

    Public ReadOnly Property DiasPgtoAposEmissaoNF_ReqComp() As String
      Get
        Return ColumnNames.DiasPgtoAposEmissaoNF_ReqComp
      End Get
    End Property

    Public ReadOnly Property ControlaEst_ReqComp() As String
      Get
        Return ColumnNames.ControlaEst_ReqComp
      End Get
    End Property

    Public ReadOnly Property AcompEnt_ReqComp() As String
      Get
        Return ColumnNames.AcompEnt_ReqComp
      End Get
    End Property

    Public ReadOnly Property DtPrevisaoEnt_ReqComp() As String
      Get
        Return ColumnNames.DtPrevisaoEnt_ReqComp
      End Get
    End Property

    Public ReadOnly Property DtVencimento_ReqComp() As String
      Get
        Return ColumnNames.DtVencimento_ReqComp
      End Get
    End Property

  End Class

  ''' <summary>
  ''' Column-name constants used as keys throughout: GetField and IsColumnNull lookups, where and
  ''' aggregate parameters, join dictionary keys and GetPrimaryKeyFields. Each value is spelled
  ''' exactly like its constant and like the parameter name without the "@".
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)>
  Public Class ColumnNames

    Public Const Empresa_ReqComp As String = "Empresa_ReqComp"
    Public Const Obra_ReqComp As String = "Obra_ReqComp"
    Public Const NumPed_ReqComp As String = "NumPed_ReqComp"
    Public Const Num_ReqComp As String = "Num_ReqComp"
    Public Const CodForn_ReqComp As String = "CodForn_ReqComp"
    Public Const Estagio_ReqComp As String = "Estagio_ReqComp"
    Public Const NumOC_ReqComp As String = "NumOC_ReqComp"
    Public Const NumAc_ReqComp As String = "NumAc_ReqComp"
    Public Const NumPedFrete_ReqComp As String = "NumPedFrete_ReqComp"
    Public Const Confirmada_ReqComp As String = "Confirmada_ReqComp"
    Public Const Tipo_ReqComp As String = "Tipo_ReqComp"
    Public Const NumReqG_ReqComp As String = "NumReqG_ReqComp"
    Public Const Origem_ReqComp As String = "Origem_ReqComp"
    Public Const ReqFatDireto_ReqComp As String = "ReqFatDireto_ReqComp"
    Public Const DiasPgtoAposEmissaoNF_ReqComp As String = "DiasPgtoAposEmissaoNF_ReqComp"
    Public Const ControlaEst_ReqComp As String = "ControlaEst_ReqComp"
    Public Const AcompEnt_ReqComp As String = "AcompEnt_ReqComp"
    Public Const DtPrevisaoEnt_ReqComp As String = "DtPrevisaoEnt_ReqComp"
    Public Const DtVencimento_ReqComp As String = "DtVencimento_ReqComp"

  End Class
#End Region

#Region "MyFields Class"

  ''' <summary>
  ''' Private holder of one Field per column, one property for each ColumnNames constant; it is only
  ''' reached through the fields member of the outer class.
  ''' </summary>
  Private Class MyFields

    Public Property Empresa_ReqComp As Field

    Public Property Obra_ReqComp As Field

    Public Property NumPed_ReqComp As Field

    Public Property Num_ReqComp As Field

    Public Property CodForn_ReqComp As Field

    Public Property Estagio_ReqComp As Field

    Public Property NumOC_ReqComp As Field

    Public Property NumAc_ReqComp As Field

    Public Property NumPedFrete_ReqComp As Field

    Public Property Confirmada_ReqComp As Field

    Public Property Tipo_ReqComp As Field

    Public Property NumReqG_ReqComp As Field

    Public Property Origem_ReqComp As Field

    Public Property ReqFatDireto_ReqComp As Field

    Public Property DiasPgtoAposEmissaoNF_ReqComp As Field

    Public Property ControlaEst_ReqComp As Field

    Public Property AcompEnt_ReqComp As Field

    Public Property DtPrevisaoEnt_ReqComp As Field

    Public Property DtVencimento_ReqComp As Field

  End Class
#End Region

#Region "Where Clause"
  ''' <summary>
  ''' Per-column where parameters for one entity. The first read of a column property creates an
  ''' Equal parameter and adds it to the entity's Query; later reads return that same object. So
  ''' each column gets one condition through these properties until WhereClauseReset runs.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)>
  Public Class WhereClause

    ''' <summary>
    ''' The entity is kept so the tear-off can reach its Query and QuerySource.
    ''' </summary>
    Public Sub New(ByVal entity As BusinessEntity)
      Me._entity = entity
    End Sub

    ''' <summary>
    ''' The tear-off is created once per clause. Each read of one of its column properties adds
    ''' another parameter, so two reads give two conditions on that column, while the cached
    ''' properties below add only one.
    ''' </summary>
    Public ReadOnly Property TearOff As TearOffWhereParameter
      Get
        If _tearOff Is Nothing Then
          _tearOff = New TearOffWhereParameter(Me)
        End If

        Return _tearOff
      End Get
    End Property

    Public ReadOnly Property Empresa_ReqComp() As WhereParameter
      Get
        If _Empresa_ReqComp_W Is Nothing Then
          ' The first read goes through TearOff, which both builds and registers the parameter;
          ' caching the result is what stops a second read from registering another one.
          _Empresa_ReqComp_W = TearOff.Empresa_ReqComp
        End If
        Return _Empresa_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property Obra_ReqComp() As WhereParameter
      Get
        If _Obra_ReqComp_W Is Nothing Then
          ' Same pattern as Empresa_ReqComp: registered on first read, returned from the cache
          ' afterwards.
          _Obra_ReqComp_W = TearOff.Obra_ReqComp
        End If
        Return _Obra_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property NumPed_ReqComp() As WhereParameter
      Get
        If _NumPed_ReqComp_W Is Nothing Then
          _NumPed_ReqComp_W = TearOff.NumPed_ReqComp
        End If
        Return _NumPed_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property Num_ReqComp() As WhereParameter
      Get
        If _Num_ReqComp_W Is Nothing Then
          _Num_ReqComp_W = TearOff.Num_ReqComp
        End If
        Return _Num_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property CodForn_ReqComp() As WhereParameter
      Get
        If _CodForn_ReqComp_W Is Nothing Then
          _CodForn_ReqComp_W = TearOff.CodForn_ReqComp
        End If
        Return _CodForn_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property Estagio_ReqComp() As WhereParameter
      Get
        If _Estagio_ReqComp_W Is Nothing Then
          _Estagio_ReqComp_W = TearOff.Estagio_ReqComp
        End If
        Return _Estagio_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property NumOC_ReqComp() As WhereParameter
      Get
        If _NumOC_ReqComp_W Is Nothing Then
          _NumOC_ReqComp_W = TearOff.NumOC_ReqComp
        End If
        Return _NumOC_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property NumAc_ReqComp() As WhereParameter
      Get
        If _NumAc_ReqComp_W Is Nothing Then
          _NumAc_ReqComp_W = TearOff.NumAc_ReqComp
        End If
        Return _NumAc_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property NumPedFrete_ReqComp() As WhereParameter
      Get
        If _NumPedFrete_ReqComp_W Is Nothing Then
          _NumPedFrete_ReqComp_W = TearOff.NumPedFrete_ReqComp
        End If
        Return _NumPedFrete_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property Confirmada_ReqComp() As WhereParameter
      Get
        If _Confirmada_ReqComp_W Is Nothing Then
          _Confirmada_ReqComp_W = TearOff.Confirmada_ReqComp
        End If
        Return _Confirmada_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property Tipo_ReqComp() As WhereParameter
      Get
        If _Tipo_ReqComp_W Is Nothing Then
          _Tipo_ReqComp_W = TearOff.Tipo_ReqComp
        End If
        Return _Tipo_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property NumReqG_ReqComp() As WhereParameter
      Get
        If _NumReqG_ReqComp_W Is Nothing Then
          _NumReqG_ReqComp_W = TearOff.NumReqG_ReqComp
        End If
        Return _NumReqG_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property Origem_ReqComp() As WhereParameter
      Get
        If _Origem_ReqComp_W Is Nothing Then
          _Origem_ReqComp_W = TearOff.Origem_ReqComp
        End If
        Return _Origem_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property ReqFatDireto_ReqComp() As WhereParameter
      Get
        If _ReqFatDireto_ReqComp_W Is Nothing Then
          _ReqFatDireto_ReqComp_W = TearOff.ReqFatDireto_ReqComp
        End If
        Return _ReqFatDireto_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property DiasPgtoAposEmissaoNF_ReqComp() As WhereParameter
      Get
        If _DiasPgtoAposEmissaoNF_ReqComp_W Is Nothing Then
          _DiasPgtoAposEmissaoNF_ReqComp_W = TearOff.DiasPgtoAposEmissaoNF_ReqComp
        End If
        Return _DiasPgtoAposEmissaoNF_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property ControlaEst_ReqComp() As WhereParameter
      Get
        If _ControlaEst_ReqComp_W Is Nothing Then
          _ControlaEst_ReqComp_W = TearOff.ControlaEst_ReqComp
        End If
        Return _ControlaEst_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property AcompEnt_ReqComp() As WhereParameter
      Get
        If _AcompEnt_ReqComp_W Is Nothing Then
          _AcompEnt_ReqComp_W = TearOff.AcompEnt_ReqComp
        End If
        Return _AcompEnt_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property DtPrevisaoEnt_ReqComp() As WhereParameter
      Get
        If _DtPrevisaoEnt_ReqComp_W Is Nothing Then
          _DtPrevisaoEnt_ReqComp_W = TearOff.DtPrevisaoEnt_ReqComp
        End If
        Return _DtPrevisaoEnt_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property DtVencimento_ReqComp() As WhereParameter
      Get
        If _DtVencimento_ReqComp_W Is Nothing Then
          _DtVencimento_ReqComp_W = TearOff.DtVencimento_ReqComp
        End If
        Return _DtVencimento_ReqComp_W
      End Get
    End Property

    ''' <summary>
    ''' Forgets every cached parameter and then empties the Query's where list, so the next read of
    ''' any column property builds and registers a new parameter.
    ''' </summary>
    Public Sub WhereClauseReset()

      _Empresa_ReqComp_W = Nothing
      _Obra_ReqComp_W = Nothing
      _NumPed_ReqComp_W = Nothing
      _Num_ReqComp_W = Nothing
      _CodForn_ReqComp_W = Nothing
      _Estagio_ReqComp_W = Nothing
      _NumOC_ReqComp_W = Nothing
      _NumAc_ReqComp_W = Nothing
      _NumPedFrete_ReqComp_W = Nothing
      _Confirmada_ReqComp_W = Nothing
      _Tipo_ReqComp_W = Nothing
      _NumReqG_ReqComp_W = Nothing
      _Origem_ReqComp_W = Nothing
      _ReqFatDireto_ReqComp_W = Nothing
      _DiasPgtoAposEmissaoNF_ReqComp_W = Nothing
      _ControlaEst_ReqComp_W = Nothing
      _AcompEnt_ReqComp_W = Nothing
      _DtPrevisaoEnt_ReqComp_W = Nothing
      _DtVencimento_ReqComp_W = Nothing
      ' Both steps are needed. Clearing the caches alone would leave the earlier parameters in the
      ' Query. Flushing alone would leave the properties returning cached objects that are no
      ' longer registered, because a cached read never registers again.
      _entity.Query.FlushWhereParameters()

    End Sub

    ''' <summary>
    ''' Cache slots for the column properties; Nothing means the next read of that column registers
    ''' a new parameter.
    ''' </summary>
    Private _Empresa_ReqComp_W As WhereParameter = Nothing
    Private _Obra_ReqComp_W As WhereParameter = Nothing
    Private _NumPed_ReqComp_W As WhereParameter = Nothing
    Private _Num_ReqComp_W As WhereParameter = Nothing
    Private _CodForn_ReqComp_W As WhereParameter = Nothing
    Private _Estagio_ReqComp_W As WhereParameter = Nothing
    Private _NumOC_ReqComp_W As WhereParameter = Nothing
    Private _NumAc_ReqComp_W As WhereParameter = Nothing
    Private _NumPedFrete_ReqComp_W As WhereParameter = Nothing
    Private _Confirmada_ReqComp_W As WhereParameter = Nothing
    Private _Tipo_ReqComp_W As WhereParameter = Nothing
    Private _NumReqG_ReqComp_W As WhereParameter = Nothing
    Private _Origem_ReqComp_W As WhereParameter = Nothing
    Private _ReqFatDireto_ReqComp_W As WhereParameter = Nothing
    Private _DiasPgtoAposEmissaoNF_ReqComp_W As WhereParameter = Nothing
    Private _ControlaEst_ReqComp_W As WhereParameter = Nothing
    Private _AcompEnt_ReqComp_W As WhereParameter = Nothing
    Private _DtPrevisaoEnt_ReqComp_W As WhereParameter = Nothing
    Private _DtVencimento_ReqComp_W As WhereParameter = Nothing

    ''' <summary>
    ''' Typed as BusinessEntity, so the clause only uses Query and QuerySource from it.
    ''' </summary>
    Private _entity As BusinessEntity
    Private _tearOff As TearOffWhereParameter

#Region "TearOff's"
    ''' <summary>
    ''' Holds only the clause it belongs to; each property builds and registers a new parameter on
    ''' every access.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TearOffWhereParameter

      Public Sub New(ByVal clause As WhereClause)
        Me._clause = clause
      End Sub

      Public ReadOnly Property Empresa_ReqComp() As WhereParameter
        Get
          ' The column name from ColumnNames travels with the parameter of the same column from
          ' Parameters, and the operand is Equal at creation.
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ReqComp, Parameters.Empresa_ReqComp, WhereParameter.Operand.Equal)
          ' The nested class reads the private _entity field of WhereClause, which Visual Basic
          ' allows because nested types can reach private members of the type that contains them.
          ' QuerySource is passed along with the new parameter.
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Obra_ReqComp() As WhereParameter
        Get
          ' Same pattern for Obra_ReqComp: a new Equal parameter is registered with the Query on
          ' each read.
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ReqComp, Parameters.Obra_ReqComp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumPed_ReqComp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPed_ReqComp, Parameters.NumPed_ReqComp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Num_ReqComp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ReqComp, Parameters.Num_ReqComp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property CodForn_ReqComp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_ReqComp, Parameters.CodForn_ReqComp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Estagio_ReqComp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Estagio_ReqComp, Parameters.Estagio_ReqComp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumOC_ReqComp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOC_ReqComp, Parameters.NumOC_ReqComp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumAc_ReqComp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAc_ReqComp, Parameters.NumAc_ReqComp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumPedFrete_ReqComp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPedFrete_ReqComp, Parameters.NumPedFrete_ReqComp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Confirmada_ReqComp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Confirmada_ReqComp, Parameters.Confirmada_ReqComp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Tipo_ReqComp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_ReqComp, Parameters.Tipo_ReqComp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumReqG_ReqComp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.NumReqG_ReqComp, Parameters.NumReqG_ReqComp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Origem_ReqComp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_ReqComp, Parameters.Origem_ReqComp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property ReqFatDireto_ReqComp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.ReqFatDireto_ReqComp, Parameters.ReqFatDireto_ReqComp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property DiasPgtoAposEmissaoNF_ReqComp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.DiasPgtoAposEmissaoNF_ReqComp, Parameters.DiasPgtoAposEmissaoNF_ReqComp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property ControlaEst_ReqComp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.ControlaEst_ReqComp, Parameters.ControlaEst_ReqComp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property AcompEnt_ReqComp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.AcompEnt_ReqComp, Parameters.AcompEnt_ReqComp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property DtPrevisaoEnt_ReqComp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.DtPrevisaoEnt_ReqComp, Parameters.DtPrevisaoEnt_ReqComp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property DtVencimento_ReqComp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.DtVencimento_ReqComp, Parameters.DtVencimento_ReqComp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property


      ''' <summary>
      ''' The clause whose entity supplies the Query and QuerySource for every parameter made here.
      ''' </summary>
      Private _clause As WhereClause
    End Class
#End Region

  End Class

#End Region

#Region "Aggregate Clause"
  ''' <summary>
  ''' Per-column aggregate parameters for one entity, with the same first-read registration and
  ''' caching as WhereClause, but added to the Query's aggregate list instead.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)>
  Public Class AggregateClause

    ''' <summary>
    ''' The entity is kept so the tear-off can reach its Query.
    ''' </summary>
    Public Sub New(ByVal entity As BusinessEntity)
      Me._entity = entity
    End Sub

    ''' <summary>
    ''' Created once per clause; each read of one of its properties adds another aggregate parameter
    ''' to the Query.
    ''' </summary>
    Public ReadOnly Property TearOff As TearOffAggregateParameter
      Get
        If _tearOff Is Nothing Then
          _tearOff = New TearOffAggregateParameter(Me)
        End If

        Return _tearOff
      End Get
    End Property

    Public ReadOnly Property Empresa_ReqComp() As AggregateParameter
      Get
        If _Empresa_ReqComp_W Is Nothing Then
          ' First read builds and registers through the tear-off; later reads return the cached
          ' parameter without adding another.
          _Empresa_ReqComp_W = TearOff.Empresa_ReqComp
        End If
        Return _Empresa_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property Obra_ReqComp() As AggregateParameter
      Get
        If _Obra_ReqComp_W Is Nothing Then
          _Obra_ReqComp_W = TearOff.Obra_ReqComp
        End If
        Return _Obra_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property NumPed_ReqComp() As AggregateParameter
      Get
        If _NumPed_ReqComp_W Is Nothing Then
          _NumPed_ReqComp_W = TearOff.NumPed_ReqComp
        End If
        Return _NumPed_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property Num_ReqComp() As AggregateParameter
      Get
        If _Num_ReqComp_W Is Nothing Then
          _Num_ReqComp_W = TearOff.Num_ReqComp
        End If
        Return _Num_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property CodForn_ReqComp() As AggregateParameter
      Get
        If _CodForn_ReqComp_W Is Nothing Then
          _CodForn_ReqComp_W = TearOff.CodForn_ReqComp
        End If
        Return _CodForn_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property Estagio_ReqComp() As AggregateParameter
      Get
        If _Estagio_ReqComp_W Is Nothing Then
          _Estagio_ReqComp_W = TearOff.Estagio_ReqComp
        End If
        Return _Estagio_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property NumOC_ReqComp() As AggregateParameter
      Get
        If _NumOC_ReqComp_W Is Nothing Then
          _NumOC_ReqComp_W = TearOff.NumOC_ReqComp
        End If
        Return _NumOC_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property NumAc_ReqComp() As AggregateParameter
      Get
        If _NumAc_ReqComp_W Is Nothing Then
          _NumAc_ReqComp_W = TearOff.NumAc_ReqComp
        End If
        Return _NumAc_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property NumPedFrete_ReqComp() As AggregateParameter
      Get
        If _NumPedFrete_ReqComp_W Is Nothing Then
          _NumPedFrete_ReqComp_W = TearOff.NumPedFrete_ReqComp
        End If
        Return _NumPedFrete_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property Confirmada_ReqComp() As AggregateParameter
      Get
        If _Confirmada_ReqComp_W Is Nothing Then
          _Confirmada_ReqComp_W = TearOff.Confirmada_ReqComp
        End If
        Return _Confirmada_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property Tipo_ReqComp() As AggregateParameter
      Get
        If _Tipo_ReqComp_W Is Nothing Then
          _Tipo_ReqComp_W = TearOff.Tipo_ReqComp
        End If
        Return _Tipo_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property NumReqG_ReqComp() As AggregateParameter
      Get
        If _NumReqG_ReqComp_W Is Nothing Then
          _NumReqG_ReqComp_W = TearOff.NumReqG_ReqComp
        End If
        Return _NumReqG_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property Origem_ReqComp() As AggregateParameter
      Get
        If _Origem_ReqComp_W Is Nothing Then
          _Origem_ReqComp_W = TearOff.Origem_ReqComp
        End If
        Return _Origem_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property ReqFatDireto_ReqComp() As AggregateParameter
      Get
        If _ReqFatDireto_ReqComp_W Is Nothing Then
          _ReqFatDireto_ReqComp_W = TearOff.ReqFatDireto_ReqComp
        End If
        Return _ReqFatDireto_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property DiasPgtoAposEmissaoNF_ReqComp() As AggregateParameter
      Get
        If _DiasPgtoAposEmissaoNF_ReqComp_W Is Nothing Then
          _DiasPgtoAposEmissaoNF_ReqComp_W = TearOff.DiasPgtoAposEmissaoNF_ReqComp
        End If
        Return _DiasPgtoAposEmissaoNF_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property ControlaEst_ReqComp() As AggregateParameter
      Get
        If _ControlaEst_ReqComp_W Is Nothing Then
          _ControlaEst_ReqComp_W = TearOff.ControlaEst_ReqComp
        End If
        Return _ControlaEst_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property AcompEnt_ReqComp() As AggregateParameter
      Get
        If _AcompEnt_ReqComp_W Is Nothing Then
          _AcompEnt_ReqComp_W = TearOff.AcompEnt_ReqComp
        End If
        Return _AcompEnt_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property DtPrevisaoEnt_ReqComp() As AggregateParameter
      Get
        If _DtPrevisaoEnt_ReqComp_W Is Nothing Then
          _DtPrevisaoEnt_ReqComp_W = TearOff.DtPrevisaoEnt_ReqComp
        End If
        Return _DtPrevisaoEnt_ReqComp_W
      End Get
    End Property

    Public ReadOnly Property DtVencimento_ReqComp() As AggregateParameter
      Get
        If _DtVencimento_ReqComp_W Is Nothing Then
          _DtVencimento_ReqComp_W = TearOff.DtVencimento_ReqComp
        End If
        Return _DtVencimento_ReqComp_W
      End Get
    End Property

    ''' <summary>
    ''' Forgets every cached aggregate parameter and empties the Query's aggregate list, mirroring
    ''' WhereClauseReset.
    ''' </summary>
    Public Sub AggregateClauseReset()

      _Empresa_ReqComp_W = Nothing
      _Obra_ReqComp_W = Nothing
      _NumPed_ReqComp_W = Nothing
      _Num_ReqComp_W = Nothing
      _CodForn_ReqComp_W = Nothing
      _Estagio_ReqComp_W = Nothing
      _NumOC_ReqComp_W = Nothing
      _NumAc_ReqComp_W = Nothing
      _NumPedFrete_ReqComp_W = Nothing
      _Confirmada_ReqComp_W = Nothing
      _Tipo_ReqComp_W = Nothing
      _NumReqG_ReqComp_W = Nothing
      _Origem_ReqComp_W = Nothing
      _ReqFatDireto_ReqComp_W = Nothing
      _DiasPgtoAposEmissaoNF_ReqComp_W = Nothing
      _ControlaEst_ReqComp_W = Nothing
      _AcompEnt_ReqComp_W = Nothing
      _DtPrevisaoEnt_ReqComp_W = Nothing
      _DtVencimento_ReqComp_W = Nothing
      ' As with the where reset, flushing keeps the Query and the caches in step, so no cached
      ' object is handed out after its registration is gone.
      _entity.Query.FlushAggregateParameters()

    End Sub

    ''' <summary>
    ''' Cache slots for the aggregate properties; Nothing means the next read registers a new
    ''' aggregate parameter.
    ''' </summary>
    Private _Empresa_ReqComp_W As AggregateParameter = Nothing
    Private _Obra_ReqComp_W As AggregateParameter = Nothing
    Private _NumPed_ReqComp_W As AggregateParameter = Nothing
    Private _Num_ReqComp_W As AggregateParameter = Nothing
    Private _CodForn_ReqComp_W As AggregateParameter = Nothing
    Private _Estagio_ReqComp_W As AggregateParameter = Nothing
    Private _NumOC_ReqComp_W As AggregateParameter = Nothing
    Private _NumAc_ReqComp_W As AggregateParameter = Nothing
    Private _NumPedFrete_ReqComp_W As AggregateParameter = Nothing
    Private _Confirmada_ReqComp_W As AggregateParameter = Nothing
    Private _Tipo_ReqComp_W As AggregateParameter = Nothing
    Private _NumReqG_ReqComp_W As AggregateParameter = Nothing
    Private _Origem_ReqComp_W As AggregateParameter = Nothing
    Private _ReqFatDireto_ReqComp_W As AggregateParameter = Nothing
    Private _DiasPgtoAposEmissaoNF_ReqComp_W As AggregateParameter = Nothing
    Private _ControlaEst_ReqComp_W As AggregateParameter = Nothing
    Private _AcompEnt_ReqComp_W As AggregateParameter = Nothing
    Private _DtPrevisaoEnt_ReqComp_W As AggregateParameter = Nothing
    Private _DtVencimento_ReqComp_W As AggregateParameter = Nothing

    Private _entity As BusinessEntity
    Private _tearOff As TearOffAggregateParameter

#Region "TearOff's"

    ''' <summary>
    ''' Holds only the owning clause; every property read adds a new aggregate parameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TearOffAggregateParameter

      Public Sub New(ByVal clause As AggregateClause)
        Me._clause = clause
      End Sub

      Public ReadOnly Property Empresa_ReqComp() As AggregateParameter
        Get
          ' An AggregateParameter takes no operand, and it is added without the QuerySource
          ' argument that the where version passes.
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ReqComp, Parameters.Empresa_ReqComp)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Obra_ReqComp() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ReqComp, Parameters.Obra_ReqComp)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumPed_ReqComp() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPed_ReqComp, Parameters.NumPed_ReqComp)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Num_ReqComp() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ReqComp, Parameters.Num_ReqComp)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property CodForn_ReqComp() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_ReqComp, Parameters.CodForn_ReqComp)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Estagio_ReqComp() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Estagio_ReqComp, Parameters.Estagio_ReqComp)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumOC_ReqComp() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOC_ReqComp, Parameters.NumOC_ReqComp)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumAc_ReqComp() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAc_ReqComp, Parameters.NumAc_ReqComp)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumPedFrete_ReqComp() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPedFrete_ReqComp, Parameters.NumPedFrete_ReqComp)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Confirmada_ReqComp() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Confirmada_ReqComp, Parameters.Confirmada_ReqComp)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Tipo_ReqComp() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_ReqComp, Parameters.Tipo_ReqComp)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumReqG_ReqComp() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumReqG_ReqComp, Parameters.NumReqG_ReqComp)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Origem_ReqComp() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_ReqComp, Parameters.Origem_ReqComp)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property ReqFatDireto_ReqComp() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ReqFatDireto_ReqComp, Parameters.ReqFatDireto_ReqComp)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property DiasPgtoAposEmissaoNF_ReqComp() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DiasPgtoAposEmissaoNF_ReqComp, Parameters.DiasPgtoAposEmissaoNF_ReqComp)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property ControlaEst_ReqComp() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ControlaEst_ReqComp, Parameters.ControlaEst_ReqComp)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property AcompEnt_ReqComp() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AcompEnt_ReqComp, Parameters.AcompEnt_ReqComp)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property DtPrevisaoEnt_ReqComp() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtPrevisaoEnt_ReqComp, Parameters.DtPrevisaoEnt_ReqComp)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property DtVencimento_ReqComp() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtVencimento_ReqComp, Parameters.DtVencimento_ReqComp)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property


      ''' <summary>
      ''' The clause whose entity's Query receives the aggregate parameters.
      ''' </summary>
      Private _clause As AggregateClause
    End Class
#End Region

  End Class

#End Region

#Region "JoinClause for Common Columns"
  ''' <summary>
  ''' Wraps one JoinParameter from the Joins collection and edits its dictionary of join conditions,
  ''' keyed by column text. The per-column properties cache what the tear-off returns, but the
  ''' dictionary is the actual store. So conditions are found again by key even through a different
  ''' JoinClause over the same JoinParameter.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)>
  Public Class JoinClause

    Public Sub New(JParameter As JoinParameter)
      ' Every member of the clause works on this JoinParameter; the clause holds no other link to
      ' an entity.
      Me._joinparameter = JParameter
    End Sub

    ''' <summary>
    ''' Unlike the where and aggregate versions, the tear-off is given the JoinParameter itself, not
    ''' this clause.
    ''' </summary>
    Public ReadOnly Property TearOff As TearOffJoinParameter
      Get
        If _tearOff Is Nothing Then
          _tearOff = New TearOffJoinParameter(Me._joinparameter)
        End If

        Return _tearOff
      End Get
    End Property


    Public Sub AddResultColumn(ColumnName As String)
      ' The column name is passed through unchanged to the JoinParameter; nothing here checks it
      ' against ColumnNames.
      _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
    End Sub

    Public Sub ClearResultColumn()
      ' Only the result columns are cleared; the join conditions stay in the dictionary.
      _joinparameter.ClearResultColumnFromJoinedTable()
    End Sub
    ''' <summary>
    ''' The dictionary of the joined parameter is cleared. The per-column fields cached in
    ''' this JoinClause are also set back to Nothing.
    ''' </summary>
    Protected Sub ClearJoinConditions()
      _joinparameter.JoinConditions.Clear()
      _Empresa_ReqComp_J = Nothing
      _Obra_ReqComp_J = Nothing
      _NumPed_ReqComp_J = Nothing
      _Num_ReqComp_J = Nothing
      _CodForn_ReqComp_J = Nothing
      _Estagio_ReqComp_J = Nothing
      _NumOC_ReqComp_J = Nothing
      _NumAc_ReqComp_J = Nothing
      _NumPedFrete_ReqComp_J = Nothing
      _Confirmada_ReqComp_J = Nothing
      _Tipo_ReqComp_J = Nothing
      _NumReqG_ReqComp_J = Nothing
      _Origem_ReqComp_J = Nothing
      _ReqFatDireto_ReqComp_J = Nothing
      _DiasPgtoAposEmissaoNF_ReqComp_J = Nothing
      _ControlaEst_ReqComp_J = Nothing
      _AcompEnt_ReqComp_J = Nothing
      _DtPrevisaoEnt_ReqComp_J = Nothing
      _DtVencimento_ReqComp_J = Nothing
    End Sub

    ''' <summary>
    ''' Returns the condition for a column and creates it only when its key is not already in the
    ''' dictionary. When the key exists, the Operand argument is ignored and the existing condition
    ''' comes back as it is.
    ''' </summary>
    Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
      Dim TColumnName As String
      If (FromJoinClause Is Nothing) Then
        ' Without a source clause the key is the bare column name, the same key the tear-off
        ' properties use, so AddJoinCondition(Nothing, Parameters.Obra_ReqComp) and the
        ' Obra_ReqComp property share one entry. Replace removes every "@" in the name, not just a
        ' leading one.
        TColumnName = ColumnParameter.Name.Replace("@", "")
      Else
        ' With a source clause the key names the column under that clause's alias. For example,
        ' alias R2 and parameter @Obra_ReqComp give [R2].[Obra_ReqComp]. The alias comes from the
        ' other clause, but the condition is stored in this clause's dictionary.
        TColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
      End If

      ' Checking the key first keeps one condition per key, so calling this twice for the same
      ' column and source returns the same object.
      If (_joinparameter.JoinConditions.ContainsKey(TColumnName)) Then
        AddJoinCondition = _joinparameter.JoinConditions(TColumnName)
      Else
        ' Created with an empty string and Nothing as the last argument, whereas the tear-off
        ' passes the table name there. The function name is used as the result variable in both
        ' branches.
        AddJoinCondition = New JoinCondition(TColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
        _joinparameter.AddJoinCondition(AddJoinCondition)
      End If
    End Function
    Public ReadOnly Property Empresa_ReqComp() As JoinCondition
      Get
        If _Empresa_ReqComp_J Is Nothing Then
          ' The first read goes through the tear-off, which looks up or adds the dictionary entry;
          ' the cache only saves that lookup on later reads.
          _Empresa_ReqComp_J = TearOff.Empresa_ReqComp
        End If
        Return _Empresa_ReqComp_J
      End Get
    End Property

    Public ReadOnly Property Obra_ReqComp() As JoinCondition
      Get
        If _Obra_ReqComp_J Is Nothing Then
          ' Same lookup-or-create through the tear-off, cached for later reads of this clause.
          _Obra_ReqComp_J = TearOff.Obra_ReqComp
        End If
        Return _Obra_ReqComp_J
      End Get
    End Property

    Public ReadOnly Property NumPed_ReqComp() As JoinCondition
      Get
        If _NumPed_ReqComp_J Is Nothing Then
          _NumPed_ReqComp_J = TearOff.NumPed_ReqComp
        End If
        Return _NumPed_ReqComp_J
      End Get
    End Property

    Public ReadOnly Property Num_ReqComp() As JoinCondition
      Get
        If _Num_ReqComp_J Is Nothing Then
          _Num_ReqComp_J = TearOff.Num_ReqComp
        End If
        Return _Num_ReqComp_J
      End Get
    End Property

    Public ReadOnly Property CodForn_ReqComp() As JoinCondition
      Get
        If _CodForn_ReqComp_J Is Nothing Then
          _CodForn_ReqComp_J = TearOff.CodForn_ReqComp
        End If
        Return _CodForn_ReqComp_J
      End Get
    End Property

    Public ReadOnly Property Estagio_ReqComp() As JoinCondition
      Get
        If _Estagio_ReqComp_J Is Nothing Then
          _Estagio_ReqComp_J = TearOff.Estagio_ReqComp
        End If
        Return _Estagio_ReqComp_J
      End Get
    End Property

    Public ReadOnly Property NumOC_ReqComp() As JoinCondition
      Get
        If _NumOC_ReqComp_J Is Nothing Then
          _NumOC_ReqComp_J = TearOff.NumOC_ReqComp
        End If
        Return _NumOC_ReqComp_J
      End Get
    End Property

    Public ReadOnly Property NumAc_ReqComp() As JoinCondition
      Get
        If _NumAc_ReqComp_J Is Nothing Then
          _NumAc_ReqComp_J = TearOff.NumAc_ReqComp
        End If
        Return _NumAc_ReqComp_J
      End Get
    End Property

    Public ReadOnly Property NumPedFrete_ReqComp() As JoinCondition
      Get
        If _NumPedFrete_ReqComp_J Is Nothing Then
          _NumPedFrete_ReqComp_J = TearOff.NumPedFrete_ReqComp
        End If
        Return _NumPedFrete_ReqComp_J
      End Get
    End Property

    Public ReadOnly Property Confirmada_ReqComp() As JoinCondition
      Get
        If _Confirmada_ReqComp_J Is Nothing Then
          _Confirmada_ReqComp_J = TearOff.Confirmada_ReqComp
        End If
        Return _Confirmada_ReqComp_J
      End Get
    End Property

    Public ReadOnly Property Tipo_ReqComp() As JoinCondition
      Get
        If _Tipo_ReqComp_J Is Nothing Then
          _Tipo_ReqComp_J = TearOff.Tipo_ReqComp
        End If
        Return _Tipo_ReqComp_J
      End Get
    End Property

    Public ReadOnly Property NumReqG_ReqComp() As JoinCondition
      Get
        If _NumReqG_ReqComp_J Is Nothing Then
          _NumReqG_ReqComp_J = TearOff.NumReqG_ReqComp
        End If
        Return _NumReqG_ReqComp_J
      End Get
    End Property

    Public ReadOnly Property Origem_ReqComp() As JoinCondition
      Get
        If _Origem_ReqComp_J Is Nothing Then
          _Origem_ReqComp_J = TearOff.Origem_ReqComp
        End If
        Return _Origem_ReqComp_J
      End Get
    End Property

    Public ReadOnly Property ReqFatDireto_ReqComp() As JoinCondition
      Get
        If _ReqFatDireto_ReqComp_J Is Nothing Then
          _ReqFatDireto_ReqComp_J = TearOff.ReqFatDireto_ReqComp
        End If
        Return _ReqFatDireto_ReqComp_J
      End Get
    End Property

    Public ReadOnly Property DiasPgtoAposEmissaoNF_ReqComp() As JoinCondition
      Get
        If _DiasPgtoAposEmissaoNF_ReqComp_J Is Nothing Then
          _DiasPgtoAposEmissaoNF_ReqComp_J = TearOff.DiasPgtoAposEmissaoNF_ReqComp
        End If
        Return _DiasPgtoAposEmissaoNF_ReqComp_J
      End Get
    End Property

    Public ReadOnly Property ControlaEst_ReqComp() As JoinCondition
      Get
        If _ControlaEst_ReqComp_J Is Nothing Then
          _ControlaEst_ReqComp_J = TearOff.ControlaEst_ReqComp
        End If
        Return _ControlaEst_ReqComp_J
      End Get
    End Property

    Public ReadOnly Property AcompEnt_ReqComp() As JoinCondition
      Get
        If _AcompEnt_ReqComp_J Is Nothing Then
          _AcompEnt_ReqComp_J = TearOff.AcompEnt_ReqComp
        End If
        Return _AcompEnt_ReqComp_J
      End Get
    End Property

    Public ReadOnly Property DtPrevisaoEnt_ReqComp() As JoinCondition
      Get
        If _DtPrevisaoEnt_ReqComp_J Is Nothing Then
          _DtPrevisaoEnt_ReqComp_J = TearOff.DtPrevisaoEnt_ReqComp
        End If
        Return _DtPrevisaoEnt_ReqComp_J
      End Get
    End Property

    Public ReadOnly Property DtVencimento_ReqComp() As JoinCondition
      Get
        If _DtVencimento_ReqComp_J Is Nothing Then
          _DtVencimento_ReqComp_J = TearOff.DtVencimento_ReqComp
        End If
        Return _DtVencimento_ReqComp_J
      End Get
    End Property


    ''' <summary>
    ''' Cache slots for the join column properties; ClearJoinConditions sets them back to Nothing
    ''' together with the dictionary.
    ''' </summary>
    Private _Empresa_ReqComp_J As JoinCondition = Nothing
    Private _Obra_ReqComp_J As JoinCondition = Nothing
    Private _NumPed_ReqComp_J As JoinCondition = Nothing
    Private _Num_ReqComp_J As JoinCondition = Nothing
    Private _CodForn_ReqComp_J As JoinCondition = Nothing
    Private _Estagio_ReqComp_J As JoinCondition = Nothing
    Private _NumOC_ReqComp_J As JoinCondition = Nothing
    Private _NumAc_ReqComp_J As JoinCondition = Nothing
    Private _NumPedFrete_ReqComp_J As JoinCondition = Nothing
    Private _Confirmada_ReqComp_J As JoinCondition = Nothing
    Private _Tipo_ReqComp_J As JoinCondition = Nothing
    Private _NumReqG_ReqComp_J As JoinCondition = Nothing
    Private _Origem_ReqComp_J As JoinCondition = Nothing
    Private _ReqFatDireto_ReqComp_J As JoinCondition = Nothing
    Private _DiasPgtoAposEmissaoNF_ReqComp_J As JoinCondition = Nothing
    Private _ControlaEst_ReqComp_J As JoinCondition = Nothing
    Private _AcompEnt_ReqComp_J As JoinCondition = Nothing
    Private _DtPrevisaoEnt_ReqComp_J As JoinCondition = Nothing
    Private _DtVencimento_ReqComp_J As JoinCondition = Nothing


    ''' <summary>
    ''' The only state the whole clause works on, shared with the tear-off created from it.
    ''' </summary>
    Private _joinparameter As JoinParameter
    Private _tearOff As TearOffJoinParameter

#Region "TearOff's"
    ''' <summary>
    ''' Looks up or creates join conditions directly in the JoinParameter's dictionary, one per
    ''' ColumnNames key.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TearOffJoinParameter

      Public Sub New(ByVal clause As JoinParameter)
        Me._clause = clause
      End Sub

      Public ReadOnly Property Empresa_ReqComp() As JoinCondition
        Get
          Dim Item As JoinCondition
          ' Looking up before creating keeps one condition per column key, so repeated reads, or a
          ' read after AddJoinCondition(Nothing, ...) on the same column, return the existing
          ' entry.
          If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ReqComp)) Then
            Item = Me._clause.JoinConditions(ColumnNames.Empresa_ReqComp)
          Else
            ' A new condition is Equal, and the string literal passed last is the same text the
            ' outer constructor puts in QuerySource.
            Item = New JoinCondition(ColumnNames.Empresa_ReqComp, Parameters.Empresa_ReqComp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoCompra")
            Me._clause.AddJoinCondition(Item)
          End If

          Return Item
        End Get
      End Property

      Public ReadOnly Property Obra_ReqComp() As JoinCondition
        Get
          Dim Item As JoinCondition
          If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_ReqComp)) Then
            Item = Me._clause.JoinConditions(ColumnNames.Obra_ReqComp)
          Else
            ' Same lookup-or-create for Obra_ReqComp, keyed by its bare column name.
            Item = New JoinCondition(ColumnNames.Obra_ReqComp, Parameters.Obra_ReqComp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoCompra")
            Me._clause.AddJoinCondition(Item)
          End If

          Return Item
        End Get
      End Property

      Public ReadOnly Property NumPed_ReqComp() As JoinCondition
        Get
          Dim Item As JoinCondition
          If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPed_ReqComp)) Then
            Item = Me._clause.JoinConditions(ColumnNames.NumPed_ReqComp)
          Else
            Item = New JoinCondition(ColumnNames.NumPed_ReqComp, Parameters.NumPed_ReqComp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoCompra")
            Me._clause.AddJoinCondition(Item)
          End If

          Return Item
        End Get
      End Property

      Public ReadOnly Property Num_ReqComp() As JoinCondition
        Get
          Dim Item As JoinCondition
          If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_ReqComp)) Then
            Item = Me._clause.JoinConditions(ColumnNames.Num_ReqComp)
          Else
            Item = New JoinCondition(ColumnNames.Num_ReqComp, Parameters.Num_ReqComp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoCompra")
            Me._clause.AddJoinCondition(Item)
          End If

          Return Item
        End Get
      End Property

      Public ReadOnly Property CodForn_ReqComp() As JoinCondition
        Get
          Dim Item As JoinCondition
          If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CodForn_ReqComp)) Then
            Item = Me._clause.JoinConditions(ColumnNames.CodForn_ReqComp)
          Else
            Item = New JoinCondition(ColumnNames.CodForn_ReqComp, Parameters.CodForn_ReqComp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoCompra")
            Me._clause.AddJoinCondition(Item)
          End If

          Return Item
        End Get
      End Property

      Public ReadOnly Property Estagio_ReqComp() As JoinCondition
        Get
          Dim Item As JoinCondition
          If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Estagio_ReqComp)) Then
            Item = Me._clause.JoinConditions(ColumnNames.Estagio_ReqComp)
          Else
            Item = New JoinCondition(ColumnNames.Estagio_ReqComp, Parameters.Estagio_ReqComp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoCompra")
            Me._clause.AddJoinCondition(Item)
          End If

          Return Item
        End Get
      End Property

      Public ReadOnly Property NumOC_ReqComp() As JoinCondition
        Get
          Dim Item As JoinCondition
          If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumOC_ReqComp)) Then
            Item = Me._clause.JoinConditions(ColumnNames.NumOC_ReqComp)
          Else
            Item = New JoinCondition(ColumnNames.NumOC_ReqComp, Parameters.NumOC_ReqComp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoCompra")
            Me._clause.AddJoinCondition(Item)
          End If

          Return Item
        End Get
      End Property

      Public ReadOnly Property NumAc_ReqComp() As JoinCondition
        Get
          Dim Item As JoinCondition
          If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumAc_ReqComp)) Then
            Item = Me._clause.JoinConditions(ColumnNames.NumAc_ReqComp)
          Else
            Item = New JoinCondition(ColumnNames.NumAc_ReqComp, Parameters.NumAc_ReqComp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoCompra")
            Me._clause.AddJoinCondition(Item)
          End If

          Return Item
        End Get
      End Property

      Public ReadOnly Property NumPedFrete_ReqComp() As JoinCondition
        Get
          Dim Item As JoinCondition
          If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPedFrete_ReqComp)) Then
            Item = Me._clause.JoinConditions(ColumnNames.NumPedFrete_ReqComp)
          Else
            Item = New JoinCondition(ColumnNames.NumPedFrete_ReqComp, Parameters.NumPedFrete_ReqComp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoCompra")
            Me._clause.AddJoinCondition(Item)
          End If

          Return Item
        End Get
      End Property

      Public ReadOnly Property Confirmada_ReqComp() As JoinCondition
        Get
          Dim Item As JoinCondition
          If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Confirmada_ReqComp)) Then
            Item = Me._clause.JoinConditions(ColumnNames.Confirmada_ReqComp)
          Else
            Item = New JoinCondition(ColumnNames.Confirmada_ReqComp, Parameters.Confirmada_ReqComp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoCompra")
            Me._clause.AddJoinCondition(Item)
          End If

          Return Item
        End Get
      End Property

      Public ReadOnly Property Tipo_ReqComp() As JoinCondition
        Get
          Dim Item As JoinCondition
          If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_ReqComp)) Then
            Item = Me._clause.JoinConditions(ColumnNames.Tipo_ReqComp)
          Else
            Item = New JoinCondition(ColumnNames.Tipo_ReqComp, Parameters.Tipo_ReqComp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoCompra")
            Me._clause.AddJoinCondition(Item)
          End If

          Return Item
        End Get
      End Property

      Public ReadOnly Property NumReqG_ReqComp() As JoinCondition
        Get
          Dim Item As JoinCondition
          If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumReqG_ReqComp)) Then
            Item = Me._clause.JoinConditions(ColumnNames.NumReqG_ReqComp)
          Else
            Item = New JoinCondition(ColumnNames.NumReqG_ReqComp, Parameters.NumReqG_ReqComp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoCompra")
            Me._clause.AddJoinCondition(Item)
          End If

          Return Item
        End Get
      End Property

      Public ReadOnly Property Origem_ReqComp() As JoinCondition
        Get
          Dim Item As JoinCondition
          If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Origem_ReqComp)) Then
            Item = Me._clause.JoinConditions(ColumnNames.Origem_ReqComp)
          Else
            Item = New JoinCondition(ColumnNames.Origem_ReqComp, Parameters.Origem_ReqComp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoCompra")
            Me._clause.AddJoinCondition(Item)
          End If

          Return Item
        End Get
      End Property

      Public ReadOnly Property ReqFatDireto_ReqComp() As JoinCondition
        Get
          Dim Item As JoinCondition
          If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ReqFatDireto_ReqComp)) Then
            Item = Me._clause.JoinConditions(ColumnNames.ReqFatDireto_ReqComp)
          Else
            Item = New JoinCondition(ColumnNames.ReqFatDireto_ReqComp, Parameters.ReqFatDireto_ReqComp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoCompra")
            Me._clause.AddJoinCondition(Item)
          End If

          Return Item
        End Get
      End Property

      Public ReadOnly Property DiasPgtoAposEmissaoNF_ReqComp() As JoinCondition
        Get
          Dim Item As JoinCondition
          If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DiasPgtoAposEmissaoNF_ReqComp)) Then
            Item = Me._clause.JoinConditions(ColumnNames.DiasPgtoAposEmissaoNF_ReqComp)
          Else
            Item = New JoinCondition(ColumnNames.DiasPgtoAposEmissaoNF_ReqComp, Parameters.DiasPgtoAposEmissaoNF_ReqComp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoCompra")
            Me._clause.AddJoinCondition(Item)
          End If

          Return Item
        End Get
      End Property

      Public ReadOnly Property ControlaEst_ReqComp() As JoinCondition
        Get
          Dim Item As JoinCondition
          If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ControlaEst_ReqComp)) Then
            Item = Me._clause.JoinConditions(ColumnNames.ControlaEst_ReqComp)
          Else
            Item = New JoinCondition(ColumnNames.ControlaEst_ReqComp, Parameters.ControlaEst_ReqComp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoCompra")
            Me._clause.AddJoinCondition(Item)
          End If

          Return Item
        End Get
      End Property

      Public ReadOnly Property AcompEnt_ReqComp() As JoinCondition
        Get
          Dim Item As JoinCondition
          If (Me._clause.JoinConditions.ContainsKey(ColumnNames.AcompEnt_ReqComp)) Then
            Item = Me._clause.JoinConditions(ColumnNames.AcompEnt_ReqComp)
          Else
            Item = New JoinCondition(ColumnNames.AcompEnt_ReqComp, Parameters.AcompEnt_ReqComp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoCompra")
            Me._clause.AddJoinCondition(Item)
          End If

          Return Item
        End Get
      End Property

      Public ReadOnly Property DtPrevisaoEnt_ReqComp() As JoinCondition
        Get
          Dim Item As JoinCondition
          If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DtPrevisaoEnt_ReqComp)) Then
            Item = Me._clause.JoinConditions(ColumnNames.DtPrevisaoEnt_ReqComp)
          Else
            Item = New JoinCondition(ColumnNames.DtPrevisaoEnt_ReqComp, Parameters.DtPrevisaoEnt_ReqComp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoCompra")
            Me._clause.AddJoinCondition(Item)
          End If

          Return Item
        End Get
      End Property

      Public ReadOnly Property DtVencimento_ReqComp() As JoinCondition
        Get
          Dim Item As JoinCondition
          If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DtVencimento_ReqComp)) Then
            Item = Me._clause.JoinConditions(ColumnNames.DtVencimento_ReqComp)
          Else
            Item = New JoinCondition(ColumnNames.DtVencimento_ReqComp, Parameters.DtVencimento_ReqComp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoCompra")
            Me._clause.AddJoinCondition(Item)
          End If

          Return Item
        End Get
      End Property


      ''' <summary>
      ''' The JoinParameter whose dictionary every property reads and fills.
      ''' </summary>
      Private _clause As JoinParameter
    End Class
#End Region

  End Class
#End Region

#Region "JoinCollection Class"
  ''' <summary>
  ''' Indexer over the base list of joins that gives back a JoinClause for an alias.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)>
  Public Class JoinsProxy
    Inherits ListJoinsParameter

    Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
      Get
        ' An unknown alias gives Nothing, so callers must test the result before use. A new
        ' JoinClause is built on every read, so its per-column caches start empty each time, but
        ' the conditions live in the JoinParameter and are found again by key.
        If (MyBase.Contains(JoinedAlias)) Then
          Item = New JoinClause(MyBase.Item(JoinedAlias))
        Else
          Item = Nothing
        End If
      End Get
    End Property

  End Class
#End Region

#Region "Query Methods"

#Region "===== GetSQLInsert ====="
#Region "SQL GetInsertCommand"
  ''' <summary>
  ''' Builds a positional INSERT over every column from the parameters CreateParameters appends; the
  ''' values themselves are not set in this method.
  ''' </summary>
  Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    Dim cmd As New UAUADODB.Command()
    ' Inside this method the local StringBuilder named fields hides the class member of the same
    ' name, so the MyFields instance cannot be reached here by that name.
    Dim fields As New System.Text.StringBuilder
    Dim values As New System.Text.StringBuilder

    cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

    ' The command gets all 19 column parameters in declaration order, and that order fixes the
    ' column order of the statement.
    CreateParameters(cmd)

    ' The column list and the placeholders come from the same loop, so the nth question mark
    ' always lines up with the nth bracketed column and the nth parameter. For Empresa_ReqComp the
    ' loop adds [Empresa_ReqComp], to the fields and ?, to the values.
    For Each p As UAUADODB.Parameter In cmd.Parameters
      fields.Append("[")
      fields.Append(p.Name.Replace("@", ""))
      fields.Append("],")

      values.Append("?,")
    Next


    ' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters always
    ' appends 19 parameters, so there is always a comma to drop. The result reads INSERT INTO
    ' [RequisicaoCompra] ([Empresa_ReqComp],...) VALUES (?,...).
    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fields.ToString(0, fields.Length - 1), values.ToString(0, values.Length - 1))

    Return cmd
  End Function
#End Region

#End Region

#Region "===== GetSQLUpdate ====="
#Region "SQL GetUpdateCommand"
  ''' <summary>
  ''' Uses the same full parameter set as the insert; the SQL text comes from GetSQLUpdate in the
  ''' base class, which is given the command's parameter collection.
  ''' </summary>
  Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
    Dim cmd = New UAUADODB.Command()
    cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

    ' Every column parameter is appended, key columns included, before GetSQLUpdate builds the
    ' text from them.
    CreateParameters(cmd)

    cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

    Return cmd
  End Function
#End Region
#End Region

#Region "===== GetSQLDelete ====="
#Region "SQL GetDeleteCommand"
  ''' <summary>
  ''' The delete command carries only the three key parameters, in the order Empresa, NumPed, Obra,
  ''' the same order GetPrimaryKeyFields lists.
  ''' </summary>
  Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
    Dim SQLCabecalhoParametros As New System.Text.StringBuilder

    Dim cmd As New UAUADODB.Command

    cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

    cmd.Parameters.Append(Parameters.Empresa_ReqComp)
    cmd.Parameters.Append(Parameters.NumPed_ReqComp)
    cmd.Parameters.Append(Parameters.Obra_ReqComp)
    ' Here the header is built from the command itself rather than from a dictionary. CommandText
    ' is assigned first and the DELETE is appended with +=, so the header always comes before the
    ' statement.
    cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

    ' The key condition text comes from the base class, as in LoadByPrimaryKey.
    cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

    Return cmd
  End Function
#End Region
#End Region

  ''' <summary>
  ''' Appends one parameter per column in the order the properties are declared. This order becomes
  ''' the column order of the INSERT, so a new column must be added here as well as to Parameters,
  ''' ColumnNames and MyFields.
  ''' </summary>
  Private Sub CreateParameters(cmd As UAUADODB.Command)
    cmd.Parameters.Append(Parameters.Empresa_ReqComp)

    cmd.Parameters.Append(Parameters.Obra_ReqComp)

    cmd.Parameters.Append(Parameters.NumPed_ReqComp)

    cmd.Parameters.Append(Parameters.Num_ReqComp)

    cmd.Parameters.Append(Parameters.CodForn_ReqComp)

    cmd.Parameters.Append(Parameters.Estagio_ReqComp)

    cmd.Parameters.Append(Parameters.NumOC_ReqComp)

    cmd.Parameters.Append(Parameters.NumAc_ReqComp)

    cmd.Parameters.Append(Parameters.NumPedFrete_ReqComp)

    cmd.Parameters.Append(Parameters.Confirmada_ReqComp)

    cmd.Parameters.Append(Parameters.Tipo_ReqComp)

    cmd.Parameters.Append(Parameters.NumReqG_ReqComp)

    cmd.Parameters.Append(Parameters.Origem_ReqComp)

    cmd.Parameters.Append(Parameters.ReqFatDireto_ReqComp)

    cmd.Parameters.Append(Parameters.DiasPgtoAposEmissaoNF_ReqComp)

    cmd.Parameters.Append(Parameters.ControlaEst_ReqComp)

    cmd.Parameters.Append(Parameters.AcompEnt_ReqComp)

    cmd.Parameters.Append(Parameters.DtPrevisaoEnt_ReqComp)

    cmd.Parameters.Append(Parameters.DtVencimento_ReqComp)

  End Sub
#End Region

#Region "PrimaryKey"
  ''' <summary>
  ''' The three key columns, listed in the same order the key parameters are appended in
  ''' LoadByPrimaryKey and GetDeleteCommand; a row is identified only by all three together.
  ''' </summary>
  Protected Overrides Function GetPrimaryKeyFields() As String()
    Return New String() {ColumnNames.Empresa_ReqComp, ColumnNames.NumPed_ReqComp, ColumnNames.Obra_ReqComp}
  End Function
#End Region

#Region "Item by index"
  ''' <summary>
  ''' Moves the cursor to the zero-based row Index, clamped to the first or last row; it returns
  ''' nothing, and the row is then read through the column properties.
  ''' </summary>
  Public Sub Item(Index As Integer)

    ' Any index at or past the end leaves the cursor on the last row. With RowCount 5 and
    ' Index 7, Rewind plus four MoveNext calls lands on the fifth row. With no rows, Index 0
    ' also takes this branch; the loop body never runs, so only Rewind happens.
    If (Index >= Me.RowCount) Then
      Me.Rewind()
      For i As Integer = 0 To Me.RowCount - 2
        Me.MoveNext()
      Next

      Return
    ElseIf (Index <= 0) Then
      Me.Rewind()
      Return
    End If

    ' Rewind followed by Index MoveNext calls. With RowCount 5 and Index 2 the loop runs for i = 0
    ' and 1 and stops on the third row.
    Me.Rewind()
    For i As Integer = 0 To Index - 1
      Me.MoveNext()
    Next i

  End Sub
#End Region

#Region "Joins"
  ''' <summary>
  ''' Created on the first read of Joins and kept afterwards.
  ''' </summary>
  Private _joins As JoinsProxy = Nothing
  Public ReadOnly Property Joins As JoinsProxy
    Get
      If _joins Is Nothing Then
        _joins = New JoinsProxy()
        ' The Query is given the proxy once, when it is created, so joins added through this
        ' property later are already visible to the Query.
        Query.SetJoins(_joins)
      End If

      Return _joins
    End Get
  End Property
#End Region

#Region "Funções Adicionais"

#Region "ValidaInsert/Alter"
  ''' <summary>
  ''' Shared validation run before AddNew, Insert and Alter; at present it runs only the not-null
  ''' check.
  ''' </summary>
  Private Sub ValidaDados(objRequisicaoCompraInfo As RequisicaoCompraInfo)

    Try

      ValidaDadosNotNull(objRequisicaoCompraInfo)

    Catch ex As Exception

      ' Throw without an argument rethrows the caught exception with its original stack trace, so
      ' callers see the error where it arose.
      Throw

    End Try

  End Sub
#End Region

#Region "ValidaDelete"
  Private Sub ValidaDELETE(Empresa_ReqComp As Int16, NumPed_ReqComp As Int32, Obra_ReqComp As String)

  End Sub
#End Region

#Region "ValidaNotNull"
  ''' <summary>
  ''' Collects the names of required fields that are missing into one comma-separated list and
  ''' throws once for all of them.
  ''' </summary>
  Private Sub ValidaDadosNotNull(objRequisicaoCompraInfo As RequisicaoCompraInfo)
    Dim campos_obrigatorios As String = ""

    Try

      ' Only Obra_ReqComp is checked, and only for Nothing; an empty string passes this test.
      If (objRequisicaoCompraInfo.Obra_ReqComp Is Nothing) Then
        campos_obrigatorios += "Obra_ReqComp,"
      End If

      ' The list keeps its trailing comma, for example "Obra_ReqComp,", and is passed as the
      ' second argument with an empty string as the first.
      If (campos_obrigatorios <> "") Then
        Throw New ExceptionValoresInvalidos("", campos_obrigatorios)
      End If

    Catch ex As Exception

      Throw

    End Try

  End Sub
#End Region

#Region " AddNew(RequisicaoCompraInfo objRequisicaoCompraInfo)"
  ''' <summary>
  ''' Fills a row of the loaded recordset from an info object, reusing a loaded row with the same
  ''' key instead of adding a second one; nothing is written to the database here.
  ''' </summary>
  Public Overloads Sub AddNew(objRequisicaoCompraInfo As RequisicaoCompraInfo)

    Try

      ValidaDados(objRequisicaoCompraInfo)

      ' With rows loaded, FindByPrimaryKey moves to the row with the info's key. On a hit that row
      ' is overwritten in place; on a miss EOF is true and a new row is added. With no rows there
      ' is nothing to search, so a new row is added at once.
      If Me.RowCount <> 0 Then
        MyBase.FindByPrimaryKey(objRequisicaoCompraInfo)
        If Me.DefaultView.EOF Then
          MyBase.AddNew()
        End If
      Else
        MyBase.AddNew()
      End If

      ' These columns are copied as values without a null check; the columns wrapped in
      ' IsColumnNull below carry a null on the info over as a null column instead.
      Me.Empresa_ReqComp = objRequisicaoCompraInfo.Empresa_ReqComp
      Me.Obra_ReqComp = objRequisicaoCompraInfo.Obra_ReqComp
      Me.NumPed_ReqComp = objRequisicaoCompraInfo.NumPed_ReqComp
      Me.Num_ReqComp = objRequisicaoCompraInfo.Num_ReqComp
      Me.CodForn_ReqComp = objRequisicaoCompraInfo.CodForn_ReqComp
      Me.Estagio_ReqComp = objRequisicaoCompraInfo.Estagio_ReqComp
      ' For example, an info whose NumOC_ReqComp is null leaves NumOC_ReqComp null on the row
      ' rather than writing whatever the info's typed property would return. The column name comes
      ' from the info's own ColumnNames method.
      If objRequisicaoCompraInfo.IsColumnNull(objRequisicaoCompraInfo.ColumnNames().NumOC_ReqComp) Then
        Me.SetColumnNull(objRequisicaoCompraInfo.ColumnNames().NumOC_ReqComp)
      Else
        Me.NumOC_ReqComp = objRequisicaoCompraInfo.NumOC_ReqComp
      End If
      If objRequisicaoCompraInfo.IsColumnNull(objRequisicaoCompraInfo.ColumnNames().NumAc_ReqComp) Then
        Me.SetColumnNull(objRequisicaoCompraInfo.ColumnNames().NumAc_ReqComp)
      Else
        Me.NumAc_ReqComp = objRequisicaoCompraInfo.NumAc_ReqComp
      End If
      If objRequisicaoCompraInfo.IsColumnNull(objRequisicaoCompraInfo.ColumnNames().NumPedFrete_ReqComp) Then
        Me.SetColumnNull(objRequisicaoCompraInfo.ColumnNames().NumPedFrete_ReqComp)
      Else
        Me.NumPedFrete_ReqComp = objRequisicaoCompraInfo.NumPedFrete_ReqComp
      End If
      ' Like the key columns, these two are copied without a null check.
      Me.Confirmada_ReqComp = objRequisicaoCompraInfo.Confirmada_ReqComp
      Me.Tipo_ReqComp = objRequisicaoCompraInfo.Tipo_ReqComp
      If objRequisicaoCompraInfo.IsColumnNull(objRequisicaoCompraInfo.ColumnNames().NumReqG_ReqComp) Then
        Me.SetColumnNull(objRequisicaoCompraInfo.ColumnNames().NumReqG_ReqComp)
      Else
        Me.NumReqG_ReqComp = objRequisicaoCompraInfo.NumReqG_ReqComp
      End If
      If objRequisicaoCompraInfo.IsColumnNull(objRequisicaoCompraInfo.ColumnNames().Origem_ReqComp) Then
        Me.SetColumnNull(objRequisicaoCompraInfo.ColumnNames().Origem_ReqComp)
      Else
        Me.Origem_ReqComp = objRequisicaoCompraInfo.Origem_ReqComp
      End If
      If objRequisicaoCompraInfo.IsColumnNull(objRequisicaoCompraInfo.ColumnNames().ReqFatDireto_ReqComp) Then
        Me.SetColumnNull(objRequisicaoCompraInfo.ColumnNames().ReqFatDireto_ReqComp)
      Else
        Me.ReqFatDireto_ReqComp = objRequisicaoCompraInfo.ReqFatDireto_ReqComp
      End If
      If objRequisicaoCompraInfo.IsColumnNull(objRequisicaoCompraInfo.ColumnNames().DiasPgtoAposEmissaoNF_ReqComp) Then
        Me.SetColumnNull(objRequisicaoCompraInfo.ColumnNames().DiasPgtoAposEmissaoNF_ReqComp)
      Else
        Me.DiasPgtoAposEmissaoNF_ReqComp = objRequisicaoCompraInfo.DiasPgtoAposEmissaoNF_ReqComp
      End If
      If objRequisicaoCompraInfo.IsColumnNull(objRequisicaoCompraInfo.ColumnNames().ControlaEst_ReqComp) Then
        Me.SetColumnNull(objRequisicaoCompraInfo.ColumnNames().ControlaEst_ReqComp)
      Else
        Me.ControlaEst_ReqComp = objRequisicaoCompraInfo.ControlaEst_ReqComp
      End If
      If objRequisicaoCompraInfo.IsColumnNull(objRequisicaoCompraInfo.ColumnNames().AcompEnt_ReqComp) Then
        Me.SetColumnNull(objRequisicaoCompraInfo.ColumnNames().AcompEnt_ReqComp)
      Else
        Me.AcompEnt_ReqComp = objRequisicaoCompraInfo.AcompEnt_ReqComp
      End If
      If objRequisicaoCompraInfo.IsColumnNull(objRequisicaoCompraInfo.ColumnNames().DtPrevisaoEnt_ReqComp) Then
        Me.SetColumnNull(objRequisicaoCompraInfo.ColumnNames().DtPrevisaoEnt_ReqComp)
      Else
        Me.DtPrevisaoEnt_ReqComp = objRequisicaoCompraInfo.DtPrevisaoEnt_ReqComp
      End If
      If objRequisicaoCompraInfo.IsColumnNull(objRequisicaoCompraInfo.ColumnNames().DtVencimento_ReqComp) Then
        Me.SetColumnNull(objRequisicaoCompraInfo.ColumnNames().DtVencimento_ReqComp)
      Else
        ' This last assignment completes the row; it stays in the recordset until the caller saves
        ' it through the base class.
        Me.DtVencimento_ReqComp = objRequisicaoCompraInfo.DtVencimento_ReqComp
      End If

    Catch ex As Exception

      Throw

    End Try

  End Sub
#End Region

#Region " Insert(RequisicaoCompraInfo objRequisicaoCompraInfo  )"
  ''' <summary>
  ''' Validates and then hands the info to the base Insert; the validation runs first, so an info
  ''' with a missing Obra_ReqComp never reaches the base.
  ''' </summary>
  Public Sub Insert(objRequisicaoCompraInfo As RequisicaoCompraInfo)

    Try

      ValidaDados(objRequisicaoCompraInfo)

      MyBase.Insert(objRequisicaoCompraInfo)

    Catch ex As Exception

      Throw

    End Try


  End Sub
#End Region

#Region " Alter(RequisicaoCompraInfo objRequisicaoCompraInfo)"
  ''' <summary>
  ''' Same order as Insert: validation, then the base Alter with the same info.
  ''' </summary>
  Public Sub Alter(objRequisicaoCompraInfo As RequisicaoCompraInfo)

    Try

      ValidaDados(objRequisicaoCompraInfo)

      MyBase.Alter(objRequisicaoCompraInfo)

    Catch ex As Exception

      Throw

    End Try

  End Sub
#End Region

#Region " Delete( Empresa_ReqComp As Int16, NumPed_ReqComp As Int32, Obra_ReqComp As String) "
  ''' <summary>
  ''' Wraps the three key values in an info with only those fields set and hands it to the info
  ''' overload, which does the removal.
  ''' </summary>
  Public Sub Delete(Empresa_ReqComp As Int16, NumPed_ReqComp As Int32, Obra_ReqComp As String)

    Try

      ValidaDELETE(Empresa_ReqComp, NumPed_ReqComp, Obra_ReqComp)

      Dim objRequisicaoCompraInfo As New RequisicaoCompraInfo
      objRequisicaoCompraInfo.Empresa_ReqComp = Empresa_ReqComp
      objRequisicaoCompraInfo.NumPed_ReqComp = NumPed_ReqComp
      objRequisicaoCompraInfo.Obra_ReqComp = Obra_ReqComp

      Delete(objRequisicaoCompraInfo)

    Catch ex As Exception

      Throw

    End Try

  End Sub
#End Region

#Region " Delete( objRequisicaoCompraInfo As RequisicaoCompraInfo)"
  ''' <summary>
  ''' Deletes by key through the base class and then removes the matching row from the loaded
  ''' recordset, so the in-memory rows agree with the database.
  ''' </summary>
  Public Sub Delete(objRequisicaoCompraInfo As RequisicaoCompraInfo)
    Dim objRequisicaoCompra As New RequisicaoCompra

    Try

      ValidaDELETE(objRequisicaoCompraInfo.Empresa_ReqComp, objRequisicaoCompraInfo.NumPed_ReqComp, objRequisicaoCompraInfo.Obra_ReqComp)

      ' The base delete comes first; the local recordset is only tidied after it returns without
      ' an exception.
      MyBase.Delete(objRequisicaoCompraInfo)

      ' With rows loaded, the cursor state is saved before FindByPrimaryKey moves the cursor and
      ' restored afterwards, so the caller's position is kept after the local row is removed.
      If Me.RowCount <> 0 Then
        Me.ArmazenarPosicaoEFiltro()
        ' A new info carrying only the key is used for the search, so the other fields of the
        ' caller's info play no part in finding the row.
        Dim objInfoLocalizar As New RequisicaoCompraInfo
        objInfoLocalizar.Empresa_ReqComp = objRequisicaoCompraInfo.Empresa_ReqComp
        objInfoLocalizar.NumPed_ReqComp = objRequisicaoCompraInfo.NumPed_ReqComp
        objInfoLocalizar.Obra_ReqComp = objRequisicaoCompraInfo.Obra_ReqComp

        Me.FindByPrimaryKey(objInfoLocalizar)

        ' A key not present in the loaded rows is skipped without error; otherwise only the
        ' current row is deleted and then accepted.
        If Not Me.DefaultView.EOF Then
          Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
          Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
        End If

        ' Runs whether or not a row was found, restoring the saved state in both cases.
        Me.RestaurarPosicaoFiltro()
      End If

    Catch ex As Exception

      Throw

    End Try

  End Sub

#End Region

#Region "Carrega Objeto Info"
  ''' <summary>
  ''' Copies the current row into a new RequisicaoCompraInfo; the function name doubles as the
  ''' variable holding the result.
  ''' </summary>
  Public Function GetInfoData() As RequisicaoCompraInfo
    GetInfoData = New RequisicaoCompraInfo

    ' With no current row BOF or EOF is true, and then the returned info keeps all its default
    ' values. Otherwise the current row is copied.
    If (Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False) Then
      ' The key columns and the other columns without a null check are copied as the typed getters
      ' return them.
      GetInfoData.Empresa_ReqComp = Me.Empresa_ReqComp
      GetInfoData.Obra_ReqComp = Me.Obra_ReqComp
      GetInfoData.NumPed_ReqComp = Me.NumPed_ReqComp
      GetInfoData.Num_ReqComp = Me.Num_ReqComp
      GetInfoData.CodForn_ReqComp = Me.CodForn_ReqComp
      GetInfoData.Estagio_ReqComp = Me.Estagio_ReqComp
      ' For null columns the info property is left unset, so the info keeps its own default for
      ' that column.
      If Not Me.IsColumnNull("NumOC_ReqComp") Then
        GetInfoData.NumOC_ReqComp = Me.NumOC_ReqComp
      End If
      If Not Me.IsColumnNull("NumAc_ReqComp") Then
        GetInfoData.NumAc_ReqComp = Me.NumAc_ReqComp
      End If
      If Not Me.IsColumnNull("NumPedFrete_ReqComp") Then
        GetInfoData.NumPedFrete_ReqComp = Me.NumPedFrete_ReqComp
      End If
      ' Confirmada_ReqComp and Tipo_ReqComp are copied without a null check, the same way AddNew
      ' copies them the other way round.
      GetInfoData.Confirmada_ReqComp = Me.Confirmada_ReqComp
      GetInfoData.Tipo_ReqComp = Me.Tipo_ReqComp
      If Not Me.IsColumnNull("NumReqG_ReqComp") Then
        GetInfoData.NumReqG_ReqComp = Me.NumReqG_ReqComp
      End If
      If Not Me.IsColumnNull("Origem_ReqComp") Then
        GetInfoData.Origem_ReqComp = Me.Origem_ReqComp
      End If
      If Not Me.IsColumnNull("ReqFatDireto_ReqComp") Then
        GetInfoData.ReqFatDireto_ReqComp = Me.ReqFatDireto_ReqComp
      End If
      If Not Me.IsColumnNull("DiasPgtoAposEmissaoNF_ReqComp") Then
        GetInfoData.DiasPgtoAposEmissaoNF_ReqComp = Me.DiasPgtoAposEmissaoNF_ReqComp
      End If
      If Not Me.IsColumnNull("ControlaEst_ReqComp") Then
        GetInfoData.ControlaEst_ReqComp = Me.ControlaEst_ReqComp
      End If
      If Not Me.IsColumnNull("AcompEnt_ReqComp") Then
        GetInfoData.AcompEnt_ReqComp = Me.AcompEnt_ReqComp
      End If
      If Not Me.IsColumnNull("DtPrevisaoEnt_ReqComp") Then
        GetInfoData.DtPrevisaoEnt_ReqComp = Me.DtPrevisaoEnt_ReqComp
      End If
      If Not Me.IsColumnNull("DtVencimento_ReqComp") Then
        GetInfoData.DtVencimento_ReqComp = Me.DtVencimento_ReqComp
      End If

    End If
  End Function
#End Region

#End Region

End Class
