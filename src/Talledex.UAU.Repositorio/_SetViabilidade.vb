' Maps rows of the SetViabilidade query source onto typed properties through the SqlClientEntity
' base class. The constructor sets QuerySource. Both load methods read it to build their SELECT
' text, then hand that text to MyBase.LoadFromSql as an adCmdText command. LoadAll sends no
' parameters. LoadByPrimaryKey binds four key values and finishes its WHERE with the predicate
' from MyBase.GetWherePrimaryKey. Each typed property reads and writes through MyBase.GetField
' with its MyFields member and column name. The s_ properties expose two of those columns as
' strings, where an empty string stands for a database null.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _SetViabilidade
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds the per-column members that every property passes to MyBase.GetField along with the
    ''' column name; each instance gets its own MyFields object when it is constructed.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' VB names ignore case, so inside LoadByPrimaryKey the local string _WhereClause hides this
    ''' field, and that method never reads or assigns it.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Private _aggregateClause As AggregateClause = Nothing

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Cache for ColumnNamesCOM; it stays Nothing until that method is first called and then holds
    ''' the same instance for the life of this entity.
    ''' </summary>
    Private _columnNamesCOM As SetViabilidadeColumnNames

    Public Sub New()
        ' Both LoadAll and LoadByPrimaryKey build their SELECT from QuerySource, so any change to
        ' it must happen before either is called.
        Me.QuerySource = "SetViabilidade"
    End Sub

    ''' <summary>
    ''' Adds nothing to the base call; a subclass that overrides AddNew and calls MyBase.AddNew
    ''' passes through here into SqlClientEntity.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Loads every row of QuerySource with no filter; the Boolean is whatever MyBase.LoadFromSql
    ''' returns for the text command.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' Nothing is passed as the parameter list because the statement built below contains no
        ' parameters.
        Dim parameters As ListDictionary = Nothing


        ' Here the source name is concatenated without brackets, whereas LoadByPrimaryKey wraps it
        ' in [ ]; with the default the text is SELECT * FROM SetViabilidade.
        Dim sql As String = "SELECT * FROM " & Me.QuerySource

        Return MyBase.LoadFromSql(sql, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the rows matching the four key arguments and returns LoadFromSql's result; it is
    ''' Overridable, so a subclass can replace the lookup.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(CodEmpree_Set As String, Emp_Set As Short, NumContEmpree_Set As String, Num_Set As Short) As Boolean

        ' Maps each name from _SetViabilidade.Parameters to its value; the same dictionary first
        ' feeds the text prefix and is then passed as the parameter list to LoadFromSql.
        Dim parameters As ListDictionary = New ListDictionary()
        ' Local string, not the WhereClause field; it starts empty and receives the key condition
        ' only after the SELECT text is built.
        Dim _WhereClause As String = ""

        ' Insertion order is Num_Set, NumContEmpree_Set, CodEmpree_Set, Emp_Set, which differs
        ' from the argument order; enumerating a ListDictionary follows insertion order.
        parameters.Add(_SetViabilidade.Parameters.Num_Set, Num_Set)

        parameters.Add(_SetViabilidade.Parameters.NumContEmpree_Set, NumContEmpree_Set)

        parameters.Add(_SetViabilidade.Parameters.CodEmpree_Set, CodEmpree_Set)

        parameters.Add(_SetViabilidade.Parameters.Emp_Set, Emp_Set)

        ' Whatever text UAUADODBUtil.CriaDeclaracaoParametros derives from the dictionary becomes
        ' the start of the batch, ahead of the SELECT.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' _WhereClause is still empty at this point, so sql ends in "WHERE " and stays incomplete
        ' until the key predicate is appended in the Return statement.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & _WhereClause

        ' The predicate text comes from the base class's GetWherePrimaryKey; this method only
        ' concatenates it after "WHERE ".
        _WhereClause = MyBase.GetWherePrimaryKey()

        ' With the default QuerySource, the batch is the helper's prefix, then SELECT * FROM
        ' [SetViabilidade] WHERE, then the base predicate, sent as adCmdText with the four values
        ' in parameters.
        Return MyBase.LoadFromSql(sql & _WhereClause, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Returns one SetViabilidadeColumnNames per entity, built on the first call and reused
    ''' afterwards; every caller gets the same reference, so changes made to it are seen by later
    ''' callers.
    ''' </summary>
    Public Function ColumnNamesCOM() As SetViabilidadeColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New SetViabilidadeColumnNames()
        End If

        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Pattern for every typed property below: GetField receives the MyFields member and a string
    ''' literal that repeats the property name, and the typed base getter or setter converts the
    ''' value; Num_Set is one of the four LoadByPrimaryKey arguments.
    ''' </summary>
    Public Overridable Property Num_Set As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Num_Set, "Num_Set"))
        End Get

        Set(value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.Num_Set, "Num_Set"), value)
        End Set
    End Property
    ''' <summary>
    ''' Key part that LoadByPrimaryKey takes as a String; it is read and written with GetString and
    ''' SetString, and s_NumContEmpree_Set wraps it with null handling.
    ''' </summary>
    Public Overridable Property NumContEmpree_Set As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.NumContEmpree_Set, "NumContEmpree_Set"))
        End Get

        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.NumContEmpree_Set, "NumContEmpree_Set"), value)
        End Set
    End Property
    Public Overridable Property CodEmpree_Set As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodEmpree_Set, "CodEmpree_Set"))
        End Get

        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodEmpree_Set, "CodEmpree_Set"), value)
        End Set
    End Property
    ''' <summary>
    ''' Short key part like Num_Set, so it uses the GetShort and SetShort pair.
    ''' </summary>
    Public Overridable Property Emp_Set As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Emp_Set, "Emp_Set"))
        End Get

        Set(value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.Emp_Set, "Emp_Set"), value)
        End Set
    End Property
    ''' <summary>
    ''' Byte column; because the setter takes a Byte, only values from 0 to 255 can be assigned.
    ''' </summary>
    Public Overridable Property Status_Set As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Status_Set, "Status_Set"))
        End Get

        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Status_Set, "Status_Set"), value)
        End Set
    End Property
    ''' <summary>
    ''' The getter's type is the DateTime value type, so it never returns a null reference; how a
    ''' database null is mapped is decided by GetDateTime.
    ''' </summary>
    Public Overridable Property DataCad_Set As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_Set, "DataCad_Set"))
        End Get

        Set(value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_Set, "DataCad_Set"), value)
        End Set
    End Property
    Public Overridable Property UsrCad_Set As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_Set, "UsrCad_Set"))
        End Get

        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_Set, "UsrCad_Set"), value)
        End Set
    End Property
    Public Overridable Property DataAprov_Set As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAprov_Set, "DataAprov_Set"))
        End Get

        Set(value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAprov_Set, "DataAprov_Set"), value)
        End Set
    End Property
    Public Overridable Property UsrAprov_Set As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAprov_Set, "UsrAprov_Set"))
        End Get

        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrAprov_Set, "UsrAprov_Set"), value)
        End Set
    End Property
    Public Overridable Property DtInicio_Set As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtInicio_Set, "DtInicio_Set"))
        End Get

        Set(value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtInicio_Set, "DtInicio_Set"), value)
        End Set
    End Property
    Public Overridable Property DtFim_Set As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtFim_Set, "DtFim_Set"))
        End Get

        Set(value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtFim_Set, "DtFim_Set"), value)
        End Set
    End Property
    Public Overridable Property Anexos_Set As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_Set, "Anexos_Set"))
        End Get

        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_Set, "Anexos_Set"), value)
        End Set
    End Property
    ''' <summary>
    ''' The lower-case "set" suffix is used the same way in the property, the MyFields member and
    ''' the column literal, so all three stay consistent with each other.
    ''' </summary>
    Public Overridable Property PorcPerm_set As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcPerm_set, "PorcPerm_set"))
        End Get

        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcPerm_set, "PorcPerm_set"), value)
        End Set
    End Property
    Public Overridable Property VGV_Set As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.VGV_Set, "VGV_Set"))
        End Get

        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.VGV_Set, "VGV_Set"), value)
        End Set
    End Property
    Public Overridable Property VGVLiq_Set As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.VGVLiq_Set, "VGVLiq_Set"))
        End Get

        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.VGVLiq_Set, "VGVLiq_Set"), value)
        End Set
    End Property
    Public Overridable Property Tir_Set As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Tir_Set, "Tir_Set"))
        End Get

        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Tir_Set, "Tir_Set"), value)
        End Set
    End Property
    Public Overridable Property MTir_Set As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.MTir_Set, "MTir_Set"))
        End Get

        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.MTir_Set, "MTir_Set"), value)
        End Set
    End Property
    Public Overridable Property TxAtratividade_Set As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.TxAtratividade_Set, "TxAtratividade_Set"))
        End Get

        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.TxAtratividade_Set, "TxAtratividade_Set"), value)
        End Set
    End Property
    Public Overridable Property TxReinvestimento_Set As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.TxReinvestimento_Set, "TxReinvestimento_Set"))
        End Get

        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.TxReinvestimento_Set, "TxReinvestimento_Set"), value)
        End Set
    End Property
    Public Overridable Property MargemLiq_Set As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.MargemLiq_Set, "MargemLiq_Set"))
        End Get

        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.MargemLiq_Set, "MargemLiq_Set"), value)
        End Set
    End Property
    Public Overridable Property ExpMax_Set As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ExpMax_Set, "ExpMax_Set"))
        End Get

        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ExpMax_Set, "ExpMax_Set"), value)
        End Set
    End Property
    Public Overridable Property VPL_Set As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.VPL_Set, "VPL_Set"))
        End Get

        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.VPL_Set, "VPL_Set"), value)
        End Set
    End Property
    ''' <summary>
    ''' Stored as a Short; the DateTime PayBackMes_Set below is a separate column with its own
    ''' field.
    ''' </summary>
    Public Overridable Property PayBack_Set As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.PayBack_Set, "PayBack_Set"))
        End Get

        Set(value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.PayBack_Set, "PayBack_Set"), value)
        End Set
    End Property
    Public Overridable Property PayBackMes_Set As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.PayBackMes_Set, "PayBackMes_Set"))
        End Get

        Set(value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.PayBackMes_Set, "PayBackMes_Set"), value)
        End Set
    End Property
    Public Overridable Property ValMargemLiq_Set As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValMargemLiq_Set, "ValMargemLiq_Set"))
        End Get

        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValMargemLiq_Set, "ValMargemLiq_Set"), value)
        End Set
    End Property
    Public Overridable Property TirAno_Set As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.TirAno_Set, "TirAno_Set"))
        End Get

        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.TirAno_Set, "TirAno_Set"), value)
        End Set
    End Property
    Public Overridable Property MTirAno_Set As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.MTirAno_Set, "MTirAno_Set"))
        End Get

        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.MTirAno_Set, "MTirAno_Set"), value)
        End Set
    End Property
    Public Overridable Property MargemLiqCustoTotal_Set As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.MargemLiqCustoTotal_Set, "MargemLiqCustoTotal_Set"))
        End Get

        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.MargemLiqCustoTotal_Set, "MargemLiqCustoTotal_Set"), value)
        End Set
    End Property
    Public Overridable Property MargemLiqVGVLiq_Set As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.MargemLiqVGVLiq_Set, "MargemLiqVGVLiq_Set"))
        End Get

        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.MargemLiqVGVLiq_Set, "MargemLiqVGVLiq_Set"), value)
        End Set
    End Property
    Public Overridable Property TxFinanciamento_Set As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.TxFinanciamento_Set, "TxFinanciamento_Set"))
        End Get

        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.TxFinanciamento_Set, "TxFinanciamento_Set"), value)
        End Set
    End Property
    Public Overridable Property TxInadimplencia_Set As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.TxInadimplencia_Set, "TxInadimplencia_Set"))
        End Get

        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.TxInadimplencia_Set, "TxInadimplencia_Set"), value)
        End Set
    End Property
    ''' <summary>
    ''' From here the Integer columns use GetInteger and SetInteger; changing a property's type
    ''' means changing both of its accessor calls to the matching pair.
    ''' </summary>
    Public Overridable Property NumMesRecup_Set As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumMesRecup_Set, "NumMesRecup_Set"))
        End Get

        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumMesRecup_Set, "NumMesRecup_Set"), value)
        End Set
    End Property
    Public Overridable Property CategRecInad_Set As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CategRecInad_Set, "CategRecInad_Set"))
        End Get

        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CategRecInad_Set, "CategRecInad_Set"), value)
        End Set
    End Property
    Public Overridable Property CategDespInad_Set As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CategDespInad_Set, "CategDespInad_Set"))
        End Get

        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CategDespInad_Set, "CategDespInad_Set"), value)
        End Set
    End Property
    Public Overridable Property ModVendaInad_Set As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.ModVendaInad_Set, "ModVendaInad_Set"))
        End Get

        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.ModVendaInad_Set, "ModVendaInad_Set"), value)
        End Set
    End Property
    Public Overridable Property CategPermuta_Set As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CategPermuta_Set, "CategPermuta_Set"))
        End Get

        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CategPermuta_Set, "CategPermuta_Set"), value)
        End Set
    End Property
    ''' <summary>
    ''' Byte column handled with GetByte and SetByte, like Status_Set and Anexos_Set.
    ''' </summary>
    Public Overridable Property BasCalcPermuta_Set As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.BasCalcPermuta_Set, "BasCalcPermuta_Set"))
        End Get

        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.BasCalcPermuta_Set, "BasCalcPermuta_Set"), value)
        End Set
    End Property
    Public Overridable Property LimitePermuta_Set As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.LimitePermuta_Set, "LimitePermuta_Set"))
        End Get

        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.LimitePermuta_Set, "LimitePermuta_Set"), value)
        End Set
    End Property
    Public Overridable Property MesInicioPermuta_Set As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.MesInicioPermuta_Set, "MesInicioPermuta_Set"))
        End Get

        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.MesInicioPermuta_Set, "MesInicioPermuta_Set"), value)
        End Set
    End Property
    ''' <summary>
    ''' Boolean columns use GetBoolean and SetBoolean; BCalcPermInicioPagto_Set follows the same
    ''' pattern.
    ''' </summary>
    Public Overridable Property InicioPermPayBack_Set As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.InicioPermPayBack_Set, "InicioPermPayBack_Set"))
        End Get

        Set(value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.InicioPermPayBack_Set, "InicioPermPayBack_Set"), value)
        End Set
    End Property
    Public Overridable Property NumParcPermuta_Set As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParcPermuta_Set, "NumParcPermuta_Set"))
        End Get

        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumParcPermuta_Set, "NumParcPermuta_Set"), value)
        End Set
    End Property
    Public Overridable Property BCalcPermInicioPagto_Set As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.BCalcPermInicioPagto_Set, "BCalcPermInicioPagto_Set"))
        End Get

        Set(value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.BCalcPermInicioPagto_Set, "BCalcPermInicioPagto_Set"), value)
        End Set
    End Property
    Public Overridable Property TaxaAdmPerFisica_Set As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.TaxaAdmPerFisica_Set, "TaxaAdmPerFisica_Set"))
        End Get

        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.TaxaAdmPerFisica_Set, "TaxaAdmPerFisica_Set"), value)
        End Set
    End Property
    Public Overridable Property CategPerFisica_Set As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CategPerFisica_Set, "CategPerFisica_Set"))
        End Get

        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CategPerFisica_Set, "CategPerFisica_Set"), value)
        End Set
    End Property
    Public Overridable Property CategAdmPerFisica_Set As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CategAdmPerFisica_Set, "CategAdmPerFisica_Set"))
        End Get

        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CategAdmPerFisica_Set, "CategAdmPerFisica_Set"), value)
        End Set
    End Property

    ''' <summary>
    ''' String view of Num_Set: a database null reads as String.Empty, and otherwise
    ''' GetShortAsString supplies the text of the Short value.
    ''' </summary>
    Public Overridable Property s_Num_Set As String
        Get
            If MyBase.IsColumnNull("Num_Set") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Num_Set, "Num_Set"))
            End If
        End Get

        Set(value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning either one
            ' sets the column to null instead of converting.
            If String.Empty = value Then
                MyBase.SetColumnNull("Num_Set")
            Else
                ' Non-empty text is converted by SetShortAsString and stored through the
                ' Overridable Num_Set property, so a subclass override of Num_Set also runs for
                ' string assignments.
                Me.Num_Set = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Applies the same null-as-empty rule as s_Num_Set to the String key column NumContEmpree_Set.
    ''' </summary>
    Public Overridable Property s_NumContEmpree_Set As String
        Get
            If MyBase.IsColumnNull("NumContEmpree_Set") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NumContEmpree_Set, "NumContEmpree_Set"))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumContEmpree_Set")
            Else
                ' Only non-empty text reaches here, because Nothing and empty were already turned
                ' into a null; it is passed through SetStringAsString and then the Overridable
                ' property.
                Me.NumContEmpree_Set = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
End Class
