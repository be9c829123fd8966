' Maps rows of the ControleComissao table onto an entity built on SqlClientEntity, exposing one
' loaded record's columns as typed properties. Loading goes through the base LoadFromSql, either
' every row through LoadAll or one record through the five-column composite key in
' LoadByPrimaryKey. Each typed property hands its slot from the shared MyFields instance and the
' column name to the base GetField, then converts with the matching typed getter or setter. The s_
' properties add text access to six of these columns, turning a null column into an empty string
' and back. The class is MustInherit and partial, so callers use it through a derived class.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB
Partial Public MustInherit Class _ControleComissao
  Inherits SqlClientEntity

  ''' <summary>
  ''' Holds one slot per column. Every property passes its slot together with the column name to
  ''' GetField, so a slot and its name must always refer to the same column.
  ''' </summary>
  Private fields As New MyFields()
  Private _whereClause As WhereClause = Nothing
  Private _aggregateClause As AggregateClause = Nothing
  Private _joins As JoinsProxy = Nothing

#Region "Construtor"

  Public Sub New()
    ' QuerySource names the table that both load methods select from. LoadAll concatenates it
    ' bare, while LoadByPrimaryKey wraps it in square brackets.
    Me.QuerySource = "ControleComissao"
  End Sub

  ''' <summary>
  ''' Adds nothing beyond the base call. Because it is declared Overrides without NotOverridable,
  ''' derived classes can still override it again.
  ''' </summary>
  Public Overrides Sub AddNew()
    MyBase.AddNew()

  End Sub

  ''' <summary>
  ''' Issues SELECT * with no WHERE clause and no parameters, so the whole table is requested. The
  ''' Boolean returned is whatever LoadFromSql reports, passed through unchanged.
  ''' </summary>
  Public Function LoadAll() As Boolean

    ' Nothing is passed rather than an empty dictionary, since the statement contains no parameter
    ' references.
    Dim parameters As ListDictionary = Nothing

    Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

  End Function

  ''' <summary>
  ''' Loads the single record that matches all five key values at once. The arguments go into a
  ''' dictionary, the declaration text built from that dictionary is placed in front of the SELECT,
  ''' and the predicate from GetWherePrimaryKey is appended after "WHERE ". None of the five is
  ''' optional, so this method cannot load by a partial key.
  ''' </summary>
  Public Overridable Function LoadByPrimaryKey(ByVal CodPes_ctrc As Integer, ByVal Empresa_ctrc As Short, ByVal NumComissao_ctrc As Integer, ByVal NumVend_ctrc As Integer, ByVal Obra_ctrc As String) As Boolean

    Dim parameters As ListDictionary = New ListDictionary()
    Dim where As String = ""

    ' The entries from Parameters are the dictionary keys, so all five must be distinct.
    ' ListDictionary.Add throws ArgumentException on a duplicate key.
    parameters.Add(_ControleComissao.Parameters.CodPes_ctrc, CodPes_ctrc)
    parameters.Add(_ControleComissao.Parameters.Empresa_ctrc, Empresa_ctrc)
    parameters.Add(_ControleComissao.Parameters.NumComissao_ctrc, NumComissao_ctrc)
    parameters.Add(_ControleComissao.Parameters.NumVend_ctrc, NumVend_ctrc)
    parameters.Add(_ControleComissao.Parameters.Obra_ctrc, Obra_ctrc)

    ' The declaration text comes from the same dictionary that is passed to LoadFromSql, which
    ' keeps the two in step. A new key column would need its parameter added above so that both
    ' pick it up.
    Dim strAccessParams As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
    ' The variable where is still empty at this point, so strSQL ends in "WHERE " and the key
    ' predicate enters the text only once, in the LoadFromSql call. With QuerySource
    ' "ControleComissao", the final text is the declarations plus "SELECT * FROM
    ' [ControleComissao] WHERE " plus the predicate. Assigning where before this line would put
    ' the predicate in twice.
    Dim strSQL As String = strAccessParams + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where
    where = Me.GetWherePrimaryKey()

    Return MyBase.LoadFromSql(strSQL + where, parameters, CommandTypeEnum.adCmdText)

  End Function

  Private m_ColumnNamesCOM As ControleComissaoColumnNames
  ''' <summary>
  ''' The object is created on the first call and cached in m_ColumnNamesCOM, so every later call on
  ''' the same instance returns that same object.
  ''' </summary>
  Public Function ColumnNamesCOM() As ControleComissaoColumnNames
    If (m_ColumnNamesCOM Is Nothing) Then
      m_ColumnNamesCOM = New ControleComissaoColumnNames
    End If
    Return m_ColumnNamesCOM
  End Function

#End Region

#Region "Propriedades"

  ''' <summary>
  ''' Every typed property below follows this shape: GetField resolves the column from its slot and
  ''' name, then a type-specific Get or Set reads or writes it. The converter has to match the
  ''' declared type, here GetShort and SetShort for a Short column.
  ''' </summary>
  Public Overridable Property Empresa_ctrc() As Short
    Get
      Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_ctrc, "Empresa_ctrc"))
    End Get
    Set(ByVal Value As Short)
      MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_ctrc, "Empresa_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property CodPes_ctrc() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPes_ctrc, "CodPes_ctrc"))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(Me.fields.CodPes_ctrc, "CodPes_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property Obra_ctrc() As String
    Get
      Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_ctrc, "Obra_ctrc"))
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(Me.fields.Obra_ctrc, "Obra_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property NumVend_ctrc() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVend_ctrc, "NumVend_ctrc"))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(Me.fields.NumVend_ctrc, "NumVend_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property NumComissao_ctrc() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumComissao_ctrc, "NumComissao_ctrc"))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(Me.fields.NumComissao_ctrc, "NumComissao_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property CodCargo_ctrc() As String
    Get
      Return MyBase.GetString(MyBase.GetField(Me.fields.CodCargo_ctrc, "CodCargo_ctrc"))
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(Me.fields.CodCargo_ctrc, "CodCargo_ctrc"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Monetary and percentage columns such as this one use GetDouble and SetDouble, so their values
  ''' are held as binary floating point and not as Decimal.
  ''' </summary>
  Public Overridable Property ValComissao_ctrc() As Double
    Get
      Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValComissao_ctrc, "ValComissao_ctrc"))
    End Get
    Set(ByVal Value As Double)
      MyBase.SetDouble(MyBase.GetField(Me.fields.ValComissao_ctrc, "ValComissao_ctrc"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Date columns go through GetDateTime and SetDateTime. How a null date is returned is decided by
  ''' the base class.
  ''' </summary>
  Public Overridable Property DataPgto_ctrc() As DateTime
    Get
      Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataPgto_ctrc, "DataPgto_ctrc"))
    End Get
    Set(ByVal Value As DateTime)
      MyBase.SetDateTime(MyBase.GetField(Me.fields.DataPgto_ctrc, "DataPgto_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property PorcentVenda_ctrc() As Double
    Get
      Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcentVenda_ctrc, "PorcentVenda_ctrc"))
    End Get
    Set(ByVal Value As Double)
      MyBase.SetDouble(MyBase.GetField(Me.fields.PorcentVenda_ctrc, "PorcentVenda_ctrc"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Flag-like columns are typed Byte, and the property passes the stored number through without
  ''' interpreting it.
  ''' </summary>
  Public Overridable Property Status_ctrc() As Byte
    Get
      Return MyBase.GetByte(MyBase.GetField(Me.fields.Status_ctrc, "Status_ctrc"))
    End Get
    Set(ByVal Value As Byte)
      MyBase.SetByte(MyBase.GetField(Me.fields.Status_ctrc, "Status_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property GerarProcesso_ctrc() As Byte
    Get
      Return MyBase.GetByte(MyBase.GetField(Me.fields.GerarProcesso_ctrc, "GerarProcesso_ctrc"))
    End Get
    Set(ByVal Value As Byte)
      MyBase.SetByte(MyBase.GetField(Me.fields.GerarProcesso_ctrc, "GerarProcesso_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property NumProc_ctrc() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProc_ctrc, "NumProc_ctrc"))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(Me.fields.NumProc_ctrc, "NumProc_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property DataLiberacao_ctrc() As DateTime
    Get
      Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataLiberacao_ctrc, "DataLiberacao_ctrc"))
    End Get
    Set(ByVal Value As DateTime)
      MyBase.SetDateTime(MyBase.GetField(Me.fields.DataLiberacao_ctrc, "DataLiberacao_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property UsrPagou_ctrc() As String
    Get
      Return MyBase.GetString(MyBase.GetField(Me.fields.UsrPagou_ctrc, "UsrPagou_ctrc"))
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(Me.fields.UsrPagou_ctrc, "UsrPagou_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property UsrCancelou_ctrc() As String
    Get
      Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCancelou_ctrc, "UsrCancelou_ctrc"))
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(Me.fields.UsrCancelou_ctrc, "UsrCancelou_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property DataCancelou_ctrc() As DateTime
    Get
      Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCancelou_ctrc, "DataCancelou_ctrc"))
    End Get
    Set(ByVal Value As DateTime)
      MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCancelou_ctrc, "DataCancelou_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property Obs_ctrc() As String
    Get
      Return MyBase.GetString(MyBase.GetField(Me.fields.Obs_ctrc, "Obs_ctrc"))
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(Me.fields.Obs_ctrc, "Obs_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property Anexos_ctrc() As Byte
    Get
      Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_ctrc, "Anexos_ctrc"))
    End Get
    Set(ByVal Value As Byte)
      MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_ctrc, "Anexos_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property EmpresaProc_ctrc() As Short
    Get
      Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaProc_ctrc, "EmpresaProc_ctrc"))
    End Get
    Set(ByVal Value As Short)
      MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaProc_ctrc, "EmpresaProc_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property ObraProc_ctrc() As String
    Get
      Return MyBase.GetString(MyBase.GetField(Me.fields.ObraProc_ctrc, "ObraProc_ctrc"))
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(Me.fields.ObraProc_ctrc, "ObraProc_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property DataAcrescimo_ctrc() As DateTime
    Get
      Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAcrescimo_ctrc, "DataAcrescimo_ctrc"))
    End Get
    Set(ByVal Value As DateTime)
      MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAcrescimo_ctrc, "DataAcrescimo_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property UsrAcrescimo_ctrc() As String
    Get
      Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAcrescimo_ctrc, "UsrAcrescimo_ctrc"))
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(Me.fields.UsrAcrescimo_ctrc, "UsrAcrescimo_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property ValAcrescimo_ctrc() As Double
    Get
      Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValAcrescimo_ctrc, "ValAcrescimo_ctrc"))
    End Get
    Set(ByVal Value As Double)
      MyBase.SetDouble(MyBase.GetField(Me.fields.ValAcrescimo_ctrc, "ValAcrescimo_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property DataDesconto_ctrc() As DateTime
    Get
      Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataDesconto_ctrc, "DataDesconto_ctrc"))
    End Get
    Set(ByVal Value As DateTime)
      MyBase.SetDateTime(MyBase.GetField(Me.fields.DataDesconto_ctrc, "DataDesconto_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property UsrDesconto_ctrc() As String
    Get
      Return MyBase.GetString(MyBase.GetField(Me.fields.UsrDesconto_ctrc, "UsrDesconto_ctrc"))
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(Me.fields.UsrDesconto_ctrc, "UsrDesconto_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property ValDesconto_ctrc() As Double
    Get
      Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValDesconto_ctrc, "ValDesconto_ctrc"))
    End Get
    Set(ByVal Value As Double)
      MyBase.SetDouble(MyBase.GetField(Me.fields.ValDesconto_ctrc, "ValDesconto_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property PgtoDireto_ctrc() As Byte
    Get
      Return MyBase.GetByte(MyBase.GetField(Me.fields.PgtoDireto_ctrc, "PgtoDireto_ctrc"))
    End Get
    Set(ByVal Value As Byte)
      MyBase.SetByte(MyBase.GetField(Me.fields.PgtoDireto_ctrc, "PgtoDireto_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property TipoLanc_ctrc() As Byte
    Get
      Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoLanc_ctrc, "TipoLanc_ctrc"))
    End Get
    Set(ByVal Value As Byte)
      MyBase.SetByte(MyBase.GetField(Me.fields.TipoLanc_ctrc, "TipoLanc_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property NumRecibo_ctrc() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumRecibo_ctrc, "NumRecibo_ctrc"))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(Me.fields.NumRecibo_ctrc, "NumRecibo_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property UsrLiberacao_ctrc() As String
    Get
      Return MyBase.GetString(MyBase.GetField(Me.fields.UsrLiberacao_ctrc, "UsrLiberacao_ctrc"))
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(Me.fields.UsrLiberacao_ctrc, "UsrLiberacao_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property EmpresaBanco_ctrc() As Short
    Get
      Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaBanco_ctrc, "EmpresaBanco_ctrc"))
    End Get
    Set(ByVal Value As Short)
      MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaBanco_ctrc, "EmpresaBanco_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property NumeroBanco_ctrc() As Short
    Get
      Return MyBase.GetShort(MyBase.GetField(Me.fields.NumeroBanco_ctrc, "NumeroBanco_ctrc"))
    End Get
    Set(ByVal Value As Short)
      MyBase.SetShort(MyBase.GetField(Me.fields.NumeroBanco_ctrc, "NumeroBanco_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property ContaBanco_ctrc() As String
    Get
      Return MyBase.GetString(MyBase.GetField(Me.fields.ContaBanco_ctrc, "ContaBanco_ctrc"))
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(Me.fields.ContaBanco_ctrc, "ContaBanco_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property DataPrevPgto_ctrc() As DateTime
    Get
      Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataPrevPgto_ctrc, "DataPrevPgto_ctrc"))
    End Get
    Set(ByVal Value As DateTime)
      MyBase.SetDateTime(MyBase.GetField(Me.fields.DataPrevPgto_ctrc, "DataPrevPgto_ctrc"), Value)
    End Set
  End Property

  Public Overridable Property NumParc_ctrc() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParc_ctrc, "NumParc_ctrc"))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(Me.fields.NumParc_ctrc, "NumParc_ctrc"), Value)
    End Set
  End Property

  ''' <summary>
  ''' From here on, column and property names end in _ctc rather than _ctrc. The string given to
  ''' GetField is used exactly as written, so it must match the table's column name.
  ''' </summary>
  Public Overridable Property NumParcGer_ctc() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParcGer_ctc, "NumParcGer_ctc"))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(Me.fields.NumParcGer_ctc, "NumParcGer_ctc"), Value)
    End Set
  End Property

  Public Overridable Property TipoPar_ctc() As String
    Get
      Return MyBase.GetString(MyBase.GetField(Me.fields.TipoPar_ctc, "TipoPar_ctc"))
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(Me.fields.TipoPar_ctc, "TipoPar_ctc"), Value)
    End Set
  End Property

  Public Overridable Property StatusEscritura_ctc() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(Me.fields.StatusEscritura_ctc, "StatusEscritura_ctc"))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(Me.fields.StatusEscritura_ctc, "StatusEscritura_ctc"), Value)
    End Set
  End Property


#End Region

#Region "String Properties"

  ''' <summary>
  ''' The getter checks IsColumnNull first, so a null column yields String.Empty instead of being
  ''' converted. In the setter, String.Empty = Value is also True for Nothing under VB string
  ''' comparison, so both "" and Nothing set the column to null. Any other text is converted by
  ''' SetShortAsString and stored through Empresa_ctrc. For example, "12" stores 12, while "" stores
  ''' null and reads back as "".
  ''' </summary>
  Public Overridable Property s_Empresa_ctrc() As String
    Get
      If Me.IsColumnNull("Empresa_ctrc") Then
        Return String.Empty
      Else
        Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_ctrc, "Empresa_ctrc"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("Empresa_ctrc")
      Else
        ' Routing the value through the typed property means it reaches the column by the same
        ' GetField path as a direct assignment to Empresa_ctrc.
        Me.Empresa_ctrc = MyBase.SetShortAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Same null-to-empty mapping as s_Empresa_ctrc. Non-empty text is parsed by SetIntegerAsString
  ''' before it is assigned to CodPes_ctrc.
  ''' </summary>
  Public Overridable Property s_CodPes_ctrc() As String
    Get
      If Me.IsColumnNull("CodPes_ctrc") Then
        Return String.Empty
      Else
        Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPes_ctrc, "CodPes_ctrc"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("CodPes_ctrc")
      Else
        Me.CodPes_ctrc = MyBase.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Because the empty string is reserved for null, this property cannot store an empty Obra_ctrc.
  ''' Setting "" clears the column to null, and only the typed Obra_ctrc setter can write an actual
  ''' empty string.
  ''' </summary>
  Public Overridable Property s_Obra_ctrc() As String
    Get
      If Me.IsColumnNull("Obra_ctrc") Then
        Return String.Empty
      Else
        Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_ctrc, "Obra_ctrc"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("Obra_ctrc")
      Else
        Me.Obra_ctrc = MyBase.SetStringAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Works like s_CodPes_ctrc, but for the NumVend_ctrc key column. Reading a null column returns
  ''' "" and does not throw.
  ''' </summary>
  Public Overridable Property s_NumVend_ctrc() As String
    Get
      If Me.IsColumnNull("NumVend_ctrc") Then
        Return String.Empty
      Else
        Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumVend_ctrc, "NumVend_ctrc"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("NumVend_ctrc")
      Else
        Me.NumVend_ctrc = MyBase.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Uses the same text-to-Integer path for NumComissao_ctrc. Assigning "" here nulls part of the
  ''' composite key that LoadByPrimaryKey filters on.
  ''' </summary>
  Public Overridable Property s_NumComissao_ctrc() As String
    Get
      If Me.IsColumnNull("NumComissao_ctrc") Then
        Return String.Empty
      Else
        Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumComissao_ctrc, "NumComissao_ctrc"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("NumComissao_ctrc")
      Else
        Me.NumComissao_ctrc = MyBase.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' This is the only string wrapper for a column outside the key. Like s_Obra_ctrc, it turns "" or
  ''' Nothing into a null column instead of storing an empty string.
  ''' </summary>
  Public Overridable Property s_CodCargo_ctrc() As String
    Get
      If Me.IsColumnNull("CodCargo_ctrc") Then
        Return String.Empty
      Else
        Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodCargo_ctrc, "CodCargo_ctrc"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("CodCargo_ctrc")
      Else
        Me.CodCargo_ctrc = MyBase.SetStringAsString(Value)
      End If
    End Set
  End Property
#End Region

End Class
