' Maps one database table onto an entity over an ADO recordset. Typed and string properties read
' and write the current row's columns through the SqlClientEntity helpers, and the public AddNew,
' Insert, Alter and Delete methods run not-null validation on an info object before handing it to
' the base class. The insert, update and delete commands are built from one shared parameter list,
' and its order, with the key last, decides how the insert's positional markers bind. The nested
' Parameters and ColumnNames classes supply the parameter factories and column-name strings that
' the rest of the file looks up. WhereClause, AggregateClause and the join classes register
' filter, aggregate and join conditions on the entity's Query, and each keeps the first condition
' per column until it is reset or cleared.
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' MustInherit base for the "ApuracaoCPRB" table; the concrete ApuracaoCPRB derives from it. The
''' key column Num_ApCprb is also the identity column.
''' </summary>
Public MustInherit Class _ApuracaoCPRB
    Inherits SqlClientEntity

    ''' <summary>
    ''' One MyFields per entity instance, shared by all typed properties.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Runs before any other member can touch the entity, so QuerySource is already set when the
    ''' SQL builders or the where tear-offs read it. Because those builders read QuerySource each
    ''' time they run, a derived class that changes it after construction changes the table name in
    ''' all of them.
    ''' </summary>
    Public Sub New()
        ' QuerySource is the table name used by every statement in this class and the table
        ' qualifier for where parameters.
        Me.QuerySource = "ApuracaoCPRB"
    End Sub

    ''' <summary>
    ''' Overridden here so the parameterless AddNew is declared alongside
    ''' AddNew(objApuracaoCPRBInfo) in this class; it only calls the base.
    ''' </summary>
    Public Overrides Sub AddNew()
        ' Unlike AddNew(objApuracaoCPRBInfo), this runs no validation and copies no fields. The
        ' row it adds holds whatever the base AddNew leaves in it.
        MyBase.AddNew()
    End Sub


    ''' <summary>
    ''' The table name is concatenated without brackets here, whereas LoadByPrimaryKey and
    ''' GetDeleteCommand wrap it in [ ].
    ''' </summary>
    Public Overloads Function LoadAll() As Boolean
        ' parms stays Nothing and is passed to the same LoadFromSql overload that LoadByPrimaryKey
        ' calls with a filled ListDictionary.
        Dim parms As System.Collections.Specialized.ListDictionary = Nothing
        ' No parameters, so no declaration text comes before the SELECT. Every row and column of
        ' the table is loaded.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the rows whose Num_ApCprb equals the argument and returns what LoadFromSql returns.
    ''' The ListDictionary maps the parameter object to its value, and the declaration text built
    ''' from it is placed in front of the SELECT.
    ''' </summary>
    Public Overridable Overloads Function LoadByPrimaryKey(ByVal Num_ApCprb As Integer) As Boolean

        ' Holds a single entry, which maps a Parameter object for @Num_ApCprb to the requested key
        ' value.
        Dim parms As New System.Collections.Specialized.ListDictionary()
        ' Still empty when it is joined after WHERE two lines below. It is filled only afterwards,
        ' and the filled text is appended in the LoadFromSql call.
        Dim wherePrimaryKey As String = ""

        ' The key of this entry is the Parameter object itself, and Parameters.Num_ApCprb creates
        ' a new one on this access, so no other command shares it.
        parms.Add(_ApuracaoCPRB.Parameters.Num_ApCprb, Num_ApCprb)

        ' Built from the ListDictionary above, so it declares exactly the one key parameter before
        ' the SELECT that uses it.
        Dim sqlToExecute As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        sqlToExecute += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
        ' This is the same base-class predicate that GetDeleteCommand appends, so loading and
        ' deleting by key filter on the key in the same way.
        wherePrimaryKey = Me.GetWherePrimaryKey()

        ' For example, with key 42 the executed text is the declaration text, then SELECT * FROM
        ' [ApuracaoCPRB] WHERE, then the predicate. The value 42 travels in parms rather than in
        ' the text.
        Return MyBase.LoadFromSql(sqlToExecute + wherePrimaryKey, parms, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Nothing until ColumnNamesCOM is first called, and never reset afterwards.
    ''' </summary>
    Private _cj As ApuracaoCPRBColumnNames
    ''' <summary>
    ''' Created on the first call and reused for the rest of the entity's lifetime.
    ''' </summary>
    Public Function ColumnNamesCOM() As ApuracaoCPRBColumnNames
        If (_cj Is Nothing) Then
            _cj = New ApuracaoCPRBColumnNames()
        End If
        Return _cj
    End Function

    ''' <summary>
    ''' Identity key. The insert leaves it out of the column list and reads the generated value
    ''' back.
    ''' </summary>
    Public Overridable Property Num_ApCprb As Integer
        Get
            ' The getter and the setter pass the same slot and column name to GetField, so both
            ' work on one column of the current row. Setting this on a new row does not make the
            ' insert write a key, because GetInsertCommand leaves Num_ApCprb out of the column
            ' list and uses it only as the output.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_ApCprb, "Num_ApCprb"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_ApCprb, "Num_ApCprb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short matches the SmallInt parameter. AddNew copies this value from the info with no null
    ''' branch, and GetInfoData copies it back the same way.
    ''' </summary>
    Public Overridable Property CodEmp_ApCprb As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CodEmp_ApCprb, "CodEmp_ApCprb"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.CodEmp_ApCprb, "CodEmp_ApCprb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches the TinyInt parameter. This column is copied in AddNew and GetInfoData without
    ''' a null test, unlike IndSubstPatr_ApCprb, which has the same Byte type.
    ''' </summary>
    Public Overridable Property TipoApur_ApCprb As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoApur_ApCprb, "TipoApur_ApCprb"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoApur_ApCprb, "TipoApur_ApCprb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required: ValidaDadosNotNull rejects the literal date checked there.
    ''' </summary>
    Public Overridable Property MesApuracao_ApCprb As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.MesApuracao_ApCprb, "MesApuracao_ApCprb"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.MesApuracao_ApCprb, "MesApuracao_ApCprb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double matches the adDouble parameter declared with precision 18 and scale 6. This is the
    ''' first of the amount columns that AddNew copies directly from the info.
    ''' </summary>
    Public Overridable Property RecBruta_ApCprb As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.RecBruta_ApCprb, "RecBruta_ApCprb"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.RecBruta_ApCprb, "RecBruta_ApCprb"), Value)
        End Set
    End Property

    Public Overridable Property RecDesonerada_ApCprb As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.RecDesonerada_ApCprb, "RecDesonerada_ApCprb"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.RecDesonerada_ApCprb, "RecDesonerada_ApCprb"), Value)
        End Set
    End Property

    Public Overridable Property RecNDesonerada_ApCprb As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.RecNDesonerada_ApCprb, "RecNDesonerada_ApCprb"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.RecNDesonerada_ApCprb, "RecNDesonerada_ApCprb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The column name is used exactly as spelled in ColumnNames and Parameters. Any change here
    ''' must match both of them, because GetField looks the column up by this string.
    ''' </summary>
    Public Overridable Property Exclucao_ApCprb As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Exclucao_ApCprb, "Exclucao_ApCprb"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Exclucao_ApCprb, "Exclucao_ApCprb"), Value)
        End Set
    End Property

    Public Overridable Property BaseCalculo_ApCprb As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.BaseCalculo_ApCprb, "BaseCalculo_ApCprb"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.BaseCalculo_ApCprb, "BaseCalculo_ApCprb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValorCPRB_ApCprb is the last of the amount columns that AddNew copies without a null test.
    ''' The nullable columns start right after it in CreateParameters order.
    ''' </summary>
    Public Overridable Property ValorCPRB_ApCprb As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorCPRB_ApCprb, "ValorCPRB_ApCprb"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValorCPRB_ApCprb, "ValorCPRB_ApCprb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable: AddNew writes null here when the info's column is null, and GetInfoData leaves the
    ''' info field unset for a null column.
    ''' </summary>
    Public Overridable Property IndSubstPatr_ApCprb As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.IndSubstPatr_ApCprb, "IndSubstPatr_ApCprb"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.IndSubstPatr_ApCprb, "IndSubstPatr_ApCprb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable, with the same handling in AddNew and GetInfoData as IndSubstPatr_ApCprb.
    ''' </summary>
    Public Overridable Property PerRedContrib_ApCprb As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PerRedContrib_ApCprb, "PerRedContrib_ApCprb"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PerRedContrib_ApCprb, "PerRedContrib_ApCprb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable, with the same handling in AddNew and GetInfoData as IndSubstPatr_ApCprb.
    ''' </summary>
    Public Overridable Property FatorPeriodo_ApCprb As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.FatorPeriodo_ApCprb, "FatorPeriodo_ApCprb"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.FatorPeriodo_ApCprb, "FatorPeriodo_ApCprb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required: validated the same way as MesApuracao_ApCprb.
    ''' </summary>
    Public Overridable Property DtCadastro_ApCprb As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtCadastro_ApCprb, "DtCadastro_ApCprb"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtCadastro_ApCprb, "DtCadastro_ApCprb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required: ValidaDadosNotNull rejects Nothing but accepts an empty string.
    ''' </summary>
    Public Overridable Property UsrCad_ApCprb As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_ApCprb, "UsrCad_ApCprb"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_ApCprb, "UsrCad_ApCprb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable, unlike DtCadastro_ApCprb, which is required.
    ''' </summary>
    Public Overridable Property DtAlteracao_ApCprb As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtAlteracao_ApCprb, "DtAlteracao_ApCprb"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtAlteracao_ApCprb, "DtAlteracao_ApCprb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable, unlike UsrCad_ApCprb, which is required.
    ''' </summary>
    Public Overridable Property UsrAlt_ApCprb As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_ApCprb, "UsrAlt_ApCprb"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_ApCprb, "UsrAlt_ApCprb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Adicao_ApCprb is appended after UsrAlt_ApCprb in CreateParameters, yet it is handled like
    ''' the non-nullable columns. AddNew and GetInfoData both copy it without an IsColumnNull check.
    ''' </summary>
    Public Overridable Property Adicao_ApCprb As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Adicao_ApCprb, "Adicao_ApCprb"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Adicao_ApCprb, "Adicao_ApCprb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable. A null Bit stays null through AddNew instead of becoming False.
    ''' </summary>
    Public Overridable Property PerRedContribAutomatico_ApCprb As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.PerRedContribAutomatico_ApCprb, "PerRedContribAutomatico_ApCprb"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.PerRedContribAutomatico_ApCprb, "PerRedContribAutomatico_ApCprb"), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of the column. A null column reads as "". Writing "" sets the column null, and
    ''' so does Nothing, because VB's "=" treats Nothing and "" as equal. Any other text is
    ''' converted and passed through the typed setter. Example: s_RecBruta_ApCprb = "" makes the
    ''' column null, and reading s_RecBruta_ApCprb back gives "".
    ''' </summary>
    Public Overridable Property s_Num_ApCprb As String
        Get
            If IsColumnNull("Num_ApCprb") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_ApCprb, "Num_ApCprb"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Num_ApCprb")
            Else
                ' A conversion failure surfaces from SetIntegerAsString before any value is
                ' written.
                Me.Num_ApCprb = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Example: assigning "7" passes through SetShortAsString and then the CodEmp_ApCprb setter.
    ''' Reading it back formats the stored Short through GetShortAsString, and a null column reads
    ''' as "".
    ''' </summary>
    Public Overridable Property s_CodEmp_ApCprb As String
        Get
            If IsColumnNull("CodEmp_ApCprb") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.CodEmp_ApCprb, "CodEmp_ApCprb"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodEmp_ApCprb")
            Else
                Me.CodEmp_ApCprb = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoApur_ApCprb As String
        Get
            If IsColumnNull("TipoApur_ApCprb") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoApur_ApCprb, "TipoApur_ApCprb"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoApur_ApCprb")
            Else
                Me.TipoApur_ApCprb = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning "" nulls the column without passing through the typed setter. ValidaDadosNotNull
    ''' checks only info objects, so a null set through this property is not caught by that
    ''' validation.
    ''' </summary>
    Public Overridable Property s_MesApuracao_ApCprb As String
        Get
            If IsColumnNull("MesApuracao_ApCprb") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.MesApuracao_ApCprb, "MesApuracao_ApCprb"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("MesApuracao_ApCprb")
            Else
                Me.MesApuracao_ApCprb = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-to-null rule as s_Num_ApCprb, converted through the Double helpers.
    ''' </summary>
    Public Overridable Property s_RecBruta_ApCprb As String
        Get
            If IsColumnNull("RecBruta_ApCprb") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.RecBruta_ApCprb, "RecBruta_ApCprb"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("RecBruta_ApCprb")
            Else
                Me.RecBruta_ApCprb = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as s_RecBruta_ApCprb. A non-empty string is converted by SetDoubleAsString, and
    ''' the resulting Double is stored through RecDesonerada_ApCprb.
    ''' </summary>
    Public Overridable Property s_RecDesonerada_ApCprb As String
        Get
            If IsColumnNull("RecDesonerada_ApCprb") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.RecDesonerada_ApCprb, "RecDesonerada_ApCprb"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("RecDesonerada_ApCprb")
            Else
                Me.RecDesonerada_ApCprb = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_RecNDesonerada_ApCprb As String
        Get
            If IsColumnNull("RecNDesonerada_ApCprb") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.RecNDesonerada_ApCprb, "RecNDesonerada_ApCprb"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("RecNDesonerada_ApCprb")
            Else
                Me.RecNDesonerada_ApCprb = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Exclucao_ApCprb As String
        Get
            If IsColumnNull("Exclucao_ApCprb") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Exclucao_ApCprb, "Exclucao_ApCprb"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Exclucao_ApCprb")
            Else
                Me.Exclucao_ApCprb = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_BaseCalculo_ApCprb As String
        Get
            If IsColumnNull("BaseCalculo_ApCprb") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.BaseCalculo_ApCprb, "BaseCalculo_ApCprb"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("BaseCalculo_ApCprb")
            Else
                Me.BaseCalculo_ApCprb = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorCPRB_ApCprb As String
        Get
            If IsColumnNull("ValorCPRB_ApCprb") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorCPRB_ApCprb, "ValorCPRB_ApCprb"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorCPRB_ApCprb")
            Else
                Me.ValorCPRB_ApCprb = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writing "" here gives the same null column that AddNew produces when the info reports
    ''' IndSubstPatr_ApCprb as null.
    ''' </summary>
    Public Overridable Property s_IndSubstPatr_ApCprb As String
        Get
            If IsColumnNull("IndSubstPatr_ApCprb") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.IndSubstPatr_ApCprb, "IndSubstPatr_ApCprb"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("IndSubstPatr_ApCprb")
            Else
                Me.IndSubstPatr_ApCprb = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Example: "" makes PerRedContrib_ApCprb null, and GetInfoData then leaves the info's field at
    ''' its initial value instead of copying anything.
    ''' </summary>
    Public Overridable Property s_PerRedContrib_ApCprb As String
        Get
            If IsColumnNull("PerRedContrib_ApCprb") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PerRedContrib_ApCprb, "PerRedContrib_ApCprb"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PerRedContrib_ApCprb")
            Else
                Me.PerRedContrib_ApCprb = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_FatorPeriodo_ApCprb As String
        Get
            If IsColumnNull("FatorPeriodo_ApCprb") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.FatorPeriodo_ApCprb, "FatorPeriodo_ApCprb"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("FatorPeriodo_ApCprb")
            Else
                Me.FatorPeriodo_ApCprb = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A null DtCadastro_ApCprb set through this property is still copied by GetInfoData, because
    ''' that method reads DtCadastro_ApCprb without an IsColumnNull test.
    ''' </summary>
    Public Overridable Property s_DtCadastro_ApCprb As String
        Get
            If IsColumnNull("DtCadastro_ApCprb") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtCadastro_ApCprb, "DtCadastro_ApCprb"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DtCadastro_ApCprb")
            Else
                Me.DtCadastro_ApCprb = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule. An empty string stored through this property becomes null, whereas assigning ""
    ''' to UsrCad_ApCprb directly stores the text.
    ''' </summary>
    Public Overridable Property s_UsrCad_ApCprb As String
        Get
            If IsColumnNull("UsrCad_ApCprb") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_ApCprb, "UsrCad_ApCprb"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrCad_ApCprb")
            Else
                Me.UsrCad_ApCprb = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is one of the columns GetInfoData tests with IsColumnNull, so a null set here does not
    ''' reach the info.
    ''' </summary>
    Public Overridable Property s_DtAlteracao_ApCprb As String
        Get
            If IsColumnNull("DtAlteracao_ApCprb") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtAlteracao_ApCprb, "DtAlteracao_ApCprb"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DtAlteracao_ApCprb")
            Else
                Me.DtAlteracao_ApCprb = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Example: "" nulls UsrAlt_ApCprb, and a later GetInfoData skips the field. Any other text is
    ''' passed through SetStringAsString to UsrAlt_ApCprb.
    ''' </summary>
    Public Overridable Property s_UsrAlt_ApCprb As String
        Get
            If IsColumnNull("UsrAlt_ApCprb") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_ApCprb, "UsrAlt_ApCprb"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrAlt_ApCprb")
            Else
                Me.UsrAlt_ApCprb = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-to-null rule. GetInfoData, however, reads Adicao_ApCprb without a null test, so a
    ''' null set here is read through GetDouble when the info is built.
    ''' </summary>
    Public Overridable Property s_Adicao_ApCprb As String
        Get
            If IsColumnNull("Adicao_ApCprb") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Adicao_ApCprb, "Adicao_ApCprb"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Adicao_ApCprb")
            Else
                Me.Adicao_ApCprb = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule, converted through the Boolean helpers.
    ''' </summary>
    Public Overridable Property s_PerRedContribAutomatico_ApCprb As String
        Get
            If IsColumnNull("PerRedContribAutomatico_ApCprb") Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.PerRedContribAutomatico_ApCprb, "PerRedContribAutomatico_ApCprb"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PerRedContribAutomatico_ApCprb")
            Else
                Me.PerRedContribAutomatico_ApCprb = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Nothing until Where is first read. WhereClauseReset empties the clause's caches but keeps
    ''' this instance, so later reads return the same WhereClause.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created once per entity instance. Every where parameter added through it goes to this
    ''' entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The clause receives Me, and every condition it registers goes to this entity's
            ' Query.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Aggregate is first read. AggregateClauseReset keeps this instance and clears
    ''' only what it caches.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created once per entity instance and reused.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Bound to Me, so aggregate parameters registered through it belong to this entity's
            ' Query.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds one batch: the INSERT of every non-key column, then SELECT ? = SCOPE_IDENTITY() to
    ''' return the new key through an output parameter. SCOPE_IDENTITY() gives the identity
    ''' generated in the current scope, so an identity created by a trigger on another table is not
    ''' returned in its place.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' A new command is built on every call, so no text or parameter state carries over from an
        ' earlier insert.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        ' Collects the bracketed column names, each followed by a comma. The trailing comma is cut
        ' off when the text is formatted.
        Dim sbFields As StringBuilder = New StringBuilder()
        ' Collects one "?," for each column in sbFields, so both lists always have the same
        ' length.
        Dim sbValues As StringBuilder = New StringBuilder()

        ' Plain text, because the statement is assembled here rather than named as a stored
        ' procedure.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Fills the collection in its fixed order. The loop below reads that order back to build
        ' the column list.
        CreateParameters(cmd)
        Dim p As UAUADODB.Parameter
        For Each p In cmd.Parameters
            ' Every parameter except the key becomes a bracketed column with "@" removed. For
            ' example "@RecBruta_ApCprb" becomes "[RecBruta_ApCprb]" and adds one "?" to the
            ' VALUES list. The column order is the CreateParameters order, which is also the order
            ' the "?" markers bind in.
            If p.Name <> _ApuracaoCPRB.Parameters.Num_ApCprb.Name Then
                ' Example: for CodEmp_ApCprb the three appends produce "[CodEmp_ApCprb],". Each
                ' pass adds one such item, in collection order.
                sbFields.Append("[")
                sbFields.Append(p.Name.Replace("@", ""))
                sbFields.Append("],")
                ' CreateParameters adds 18 non-key parameters, so both builders are non-empty when
                ' ToString(0, Length - 1) drops the last comma.
                sbValues.Append("?,")
            End If

        Next


        Dim param As ParameterClass = New UAUADODB.ParameterClass()


        ' The key is flagged as output so the batch can write the generated identity back in the
        ' same round trip. It is left out of the column list above because the table generates it.
        cmd.Parameters.Item(_ApuracaoCPRB.Parameters.Num_ApCprb.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput


        ' The last "?" binds by position to the last entry in cmd.Parameters, which is Num_ApCprb
        ' because CreateParameters appends it last. ADO matches "?" markers to parameters strictly
        ' in collection order. Moving that Append would hand SCOPE_IDENTITY() to a data column and
        ' shift every VALUES placeholder by one. With the 18 non-key parameters the text has 18
        ' bracketed columns, 18 "?" in VALUES and a 19th "?" after SELECT.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
                                        Me.QuerySource, _
                                        sbFields.ToString(0, sbFields.Length - 1), _
                                        sbValues.ToString(0, sbValues.Length - 1), _
                                        "?")

        ' Returned holding the text, the command type and 19 parameters, with the key set as
        ' output.
        Return cmd
    End Function

    ''' <summary>
    ''' The parameters are built in the same order as for the insert, with the key last. The
    ''' statement text is produced by the base class from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' Like the insert, this builds a new command on each call.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The same 19 parameters in the same order as the insert, key last. No output direction is
        ' set on the key here.
        CreateParameters(cmd)

        ' The SQL text comes from the base and is built from this collection, so the update column
        ' list follows CreateParameters.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' A delete needs only the key parameter. The declaration text for it comes first, and the
    ''' WHERE predicate is taken from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        ' This builder receives nothing below; the text is assembled directly on cmd.CommandText.
        Dim sbSql As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the key is appended, so the declaration text and the WHERE predicate refer to a
        ' single parameter.
        cmd.Parameters.Append(_ApuracaoCPRB.Parameters.Num_ApCprb)

        ' Built from cmd, which holds only @Num_ApCprb at this point, so only that parameter is
        ' declared.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' Example: the final text is the declaration for @Num_ApCprb, then DELETE FROM
        ' [ApuracaoCPRB] WHERE, then the base's key predicate.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The order of these Appends is the binding order for every "?" in the insert text, and the
    ''' update builder receives the same collection. Num_ApCprb must stay last because the insert
    ''' puts its own "?" after the VALUES list. A new column needs its Append before the key, plus a
    ''' matching Parameters property and ColumnNames constant.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' First in the list, so CodEmp_ApCprb becomes the first bracketed insert column and binds
        ' to the first "?" in VALUES.
        cmd.Parameters.Append(_ApuracaoCPRB.Parameters.CodEmp_ApCprb)
        cmd.Parameters.Append(_ApuracaoCPRB.Parameters.TipoApur_ApCprb)
        cmd.Parameters.Append(_ApuracaoCPRB.Parameters.MesApuracao_ApCprb)
        cmd.Parameters.Append(_ApuracaoCPRB.Parameters.RecBruta_ApCprb)
        cmd.Parameters.Append(_ApuracaoCPRB.Parameters.RecDesonerada_ApCprb)
        cmd.Parameters.Append(_ApuracaoCPRB.Parameters.RecNDesonerada_ApCprb)
        cmd.Parameters.Append(_ApuracaoCPRB.Parameters.Exclucao_ApCprb)
        cmd.Parameters.Append(_ApuracaoCPRB.Parameters.BaseCalculo_ApCprb)
        cmd.Parameters.Append(_ApuracaoCPRB.Parameters.ValorCPRB_ApCprb)
        ' The nullable columns start here. Their position in the list matters only for binding
        ' order, because null handling happens in AddNew rather than in the command.
        cmd.Parameters.Append(_ApuracaoCPRB.Parameters.IndSubstPatr_ApCprb)
        cmd.Parameters.Append(_ApuracaoCPRB.Parameters.PerRedContrib_ApCprb)
        cmd.Parameters.Append(_ApuracaoCPRB.Parameters.FatorPeriodo_ApCprb)
        cmd.Parameters.Append(_ApuracaoCPRB.Parameters.DtCadastro_ApCprb)
        cmd.Parameters.Append(_ApuracaoCPRB.Parameters.UsrCad_ApCprb)
        cmd.Parameters.Append(_ApuracaoCPRB.Parameters.DtAlteracao_ApCprb)
        cmd.Parameters.Append(_ApuracaoCPRB.Parameters.UsrAlt_ApCprb)
        cmd.Parameters.Append(_ApuracaoCPRB.Parameters.Adicao_ApCprb)
        ' Last of the 18 non-key parameters, so it binds to the 18th "?" in VALUES, just before
        ' the key's SELECT marker.
        cmd.Parameters.Append(_ApuracaoCPRB.Parameters.PerRedContribAutomatico_ApCprb)
        ' Must remain the last Append; see GetInsertCommand.
        cmd.Parameters.Append(_ApuracaoCPRB.Parameters.Num_ApCprb)
    End Sub

    ''' <summary>
    ''' Single-column key, the same column GetIdentityField names. The insert therefore never writes
    ''' the key.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' A one-element array, so any key predicate built from it covers the single column
        ' Num_ApCprb.
        Return New String() {"Num_ApCprb"}
    End Function

    ''' <summary>
    ''' The identity column is excluded from the insert column list and read back through
    ''' SCOPE_IDENTITY().
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        ' Must name the same column as GetPrimaryKeyFields and the key parameter, since
        ' GetInsertCommand excludes that parameter by name.
        Return "Num_ApCprb"
    End Function

    ''' <summary>
    ''' Positions the cursor on zero-based row Index by rewinding and stepping forward one row at a
    ''' time, so the cost grows with Index. Index &lt;= 0 stays on the first row. Index &gt;=
    ''' RowCount steps RowCount - 1 times from the first row. Example: with RowCount 5, Index 3
    ''' rewinds and then calls MoveNext three times to land on the fourth row. Index 7 calls
    ''' MoveNext four times.
    ''' </summary>
    Public Overloads Sub Item(ByVal Index As Integer)
        ' RowCount is compared first, so with RowCount 0 any Index lands here. That means Rewind
        ' followed by a loop from 0 to -2, which makes no MoveNext calls.
        If Index >= RowCount Then
            Rewind()
            ' The upper bound RowCount - 2 gives RowCount - 1 steps. With RowCount 1 the bound is
            ' -1 and the loop does not run.
            For i As Integer = 0 To RowCount - 2
                MoveNext()
            Next i
        ElseIf Index <= 0 Then
            Rewind()
        Else
            Rewind()
            ' The bound Index - 1 gives exactly Index steps from the first row. Example: Index 1
            ' makes one MoveNext call, which lands on the second row.
            For i As Integer = 0 To Index - 1
                MoveNext()
            Next
        End If
    End Sub


    ''' <summary>
    ''' Nothing until Joins is first read, and then kept for the life of the entity.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The proxy is registered with the Query only on first access. Later accesses reuse it without
    ''' calling SetJoins again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Registers this proxy object once. Aliases added to _joins later go into the same
                ' object, and SetJoins is not called again.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property


#Region "Métodos Protegidos"
#Region "Métodos de validação"
    ''' <summary>
    ''' Shared entry point for AddNew, Insert and Alter. It runs the not-null checks, and the Catch
    ''' rethrows without changing the exception.
    ''' </summary>
    Private Sub ValidaDados(ByVal objApuracaoCPRBInfo As ApuracaoCPRBInfo)
        ' The Try only rethrows. The exception from ValidaDadosNotNull reaches AddNew, Insert or
        ' Alter unchanged.
        Try
            ValidaDadosNotNull(objApuracaoCPRBInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_ApCprb As Integer)
    End Sub
#End Region

    ''' <summary>
    ''' Collects every failing field before throwing, so one exception names all of them. Missing
    ''' both dates gives "MesApuracao_ApCprb,DtCadastro_ApCprb,", with the trailing comma kept.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objApuracaoCPRBInfo As ApuracaoCPRBInfo)
        ' Starts empty, and each failing check appends its column name followed by a comma. The
        ' order is MesApuracao_ApCprb, DtCadastro_ApCprb, UsrCad_ApCprb.
        Dim strValoresInvalidos As String = ""

        Try
            ' A date equal to this literal is reported as missing. The same literal is used for
            ' DtCadastro_ApCprb below.
            If objApuracaoCPRBInfo.MesApuracao_ApCprb = "#12:00:00 AM#" Then
                strValoresInvalidos &= "MesApuracao_ApCprb,"
            End If

            ' Checked independently of the month check above, so both names can appear in one
            ' message.
            If objApuracaoCPRBInfo.DtCadastro_ApCprb = "#12:00:00 AM#" Then
                strValoresInvalidos &= "DtCadastro_ApCprb,"
            End If

            ' Only Nothing is rejected here; an empty string passes this check.
            If objApuracaoCPRBInfo.UsrCad_ApCprb Is Nothing Then
                ' Appended last, so a message naming all three columns ends with "UsrCad_ApCprb,".
                strValoresInvalidos &= "UsrCad_ApCprb,"
            End If

            ' An empty list means every check passed and nothing is thrown.
            If strValoresInvalidos <> "" Then
                ' The first argument is an empty string, and the collected names, trailing comma
                ' included, go in the second.
                Throw New ExceptionValoresInvalidos("", strValoresInvalidos)
            End If
        Catch ex As Exception
            ' The rethrow keeps the exception as it was raised. Callers receive
            ' ExceptionValoresInvalidos, or a failure from reading the info, such as Nothing
            ' passed in as the info.
            Throw
        End Try
    End Sub

#End Region

#Region "Métodos Públicos WS"
    ''' <summary>
    ''' Validation runs before anything touches the recordset, so an info failing ValidaDadosNotNull
    ''' leaves the entity unchanged. When rows are loaded and one already has the info's key, the
    ''' fields are written over that row instead of adding a new one. When nothing is loaded, a new
    ''' row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objApuracaoCPRBInfo As ApuracaoCPRBInfo)
        ' The Catch only rethrows, so a failure partway through the copying below leaves the
        ' fields already assigned in place on the current row.
        Try
            ' Runs first, so a missing date or UsrCad_ApCprb throws before any row is added or
            ' changed.
            ValidaDados(objApuracaoCPRBInfo)
            ' With RowCount 0 there is nothing to match against, so the search is skipped and a
            ' new row is always added.
            If Me.RowCount <> 0 Then

                ' The search moves the cursor. The EOF test below means the key was not found
                ' among the loaded rows.
                Me.FindByPrimaryKey(objApuracaoCPRBInfo)

                ' EOF after the search means no loaded row has this key, so a new row is added.
                ' Otherwise the cursor stays on the match, and the assignments below overwrite it.
                If Me.DefaultView.EOF Then

                    MyBase.AddNew()
                End If
            Else
                ' Reached only when nothing is loaded. The assignments below then fill the new
                ' row.
                MyBase.AddNew()

            End If
            ' Num_ApCprb is never copied from the info. A new row gets its key from the identity
            ' on insert, and a matched row keeps the key it was found by.
            Me.CodEmp_ApCprb = objApuracaoCPRBInfo.CodEmp_ApCprb
            ' Each assignment goes to the current row, which is the newly added one or the matched
            ' one. Example: with a match on key 42, TipoApur_ApCprb of row 42 takes the info's
            ' value.
            Me.TipoApur_ApCprb = objApuracaoCPRBInfo.TipoApur_ApCprb
            Me.MesApuracao_ApCprb = objApuracaoCPRBInfo.MesApuracao_ApCprb
            Me.RecBruta_ApCprb = objApuracaoCPRBInfo.RecBruta_ApCprb
            Me.RecDesonerada_ApCprb = objApuracaoCPRBInfo.RecDesonerada_ApCprb
            Me.RecNDesonerada_ApCprb = objApuracaoCPRBInfo.RecNDesonerada_ApCprb
            Me.Exclucao_ApCprb = objApuracaoCPRBInfo.Exclucao_ApCprb
            Me.BaseCalculo_ApCprb = objApuracaoCPRBInfo.BaseCalculo_ApCprb
            Me.ValorCPRB_ApCprb = objApuracaoCPRBInfo.ValorCPRB_ApCprb
            ' Only the six columns tested with IsColumnNull can become null through this method.
            ' All other columns are always copied from the info as values, even when the info
            ' holds its defaults.
            If objApuracaoCPRBInfo.IsColumnNull(objApuracaoCPRBInfo.ColumnNames.IndSubstPatr_ApCprb) Then
                ' Looks the column up by the info's ColumnNames string, which equals this entity's
                ' column name, so one constant serves both objects.
                Me.SetColumnNull(objApuracaoCPRBInfo.ColumnNames.IndSubstPatr_ApCprb)
            Else
                Me.IndSubstPatr_ApCprb = objApuracaoCPRBInfo.IndSubstPatr_ApCprb
            End If
            If objApuracaoCPRBInfo.IsColumnNull(objApuracaoCPRBInfo.ColumnNames.PerRedContrib_ApCprb) Then
                Me.SetColumnNull(objApuracaoCPRBInfo.ColumnNames.PerRedContrib_ApCprb)
            Else
                Me.PerRedContrib_ApCprb = objApuracaoCPRBInfo.PerRedContrib_ApCprb
            End If
            If objApuracaoCPRBInfo.IsColumnNull(objApuracaoCPRBInfo.ColumnNames.FatorPeriodo_ApCprb) Then
                Me.SetColumnNull(objApuracaoCPRBInfo.ColumnNames.FatorPeriodo_ApCprb)
            Else
                Me.FatorPeriodo_ApCprb = objApuracaoCPRBInfo.FatorPeriodo_ApCprb
            End If
            ' DtCadastro_ApCprb and UsrCad_ApCprb have already passed ValidaDados, so they are
            ' copied without a null branch. An info with UsrCad_ApCprb = "" stores the empty text.
            Me.DtCadastro_ApCprb = objApuracaoCPRBInfo.DtCadastro_ApCprb
            Me.UsrCad_ApCprb = objApuracaoCPRBInfo.UsrCad_ApCprb
            If objApuracaoCPRBInfo.IsColumnNull(objApuracaoCPRBInfo.ColumnNames.DtAlteracao_ApCprb) Then
                Me.SetColumnNull(objApuracaoCPRBInfo.ColumnNames.DtAlteracao_ApCprb)
            Else
                Me.DtAlteracao_ApCprb = objApuracaoCPRBInfo.DtAlteracao_ApCprb
            End If
            If objApuracaoCPRBInfo.IsColumnNull(objApuracaoCPRBInfo.ColumnNames.UsrAlt_ApCprb) Then
                Me.SetColumnNull(objApuracaoCPRBInfo.ColumnNames.UsrAlt_ApCprb)
            Else
                Me.UsrAlt_ApCprb = objApuracaoCPRBInfo.UsrAlt_ApCprb
            End If
            ' Copied as a value every time. An info whose Adicao_ApCprb column is null still
            ' passes its Double value here, with no SetColumnNull call.
            Me.Adicao_ApCprb = objApuracaoCPRBInfo.Adicao_ApCprb
            If objApuracaoCPRBInfo.IsColumnNull(objApuracaoCPRBInfo.ColumnNames.PerRedContribAutomatico_ApCprb) Then
                Me.SetColumnNull(objApuracaoCPRBInfo.ColumnNames.PerRedContribAutomatico_ApCprb)
            Else
                Me.PerRedContribAutomatico_ApCprb = objApuracaoCPRBInfo.PerRedContribAutomatico_ApCprb
            End If

        Catch ex As Exception
            ' Rethrown unchanged, whether the failure came from validation, the search or a
            ' setter.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation precedes the database call, so an invalid info never reaches the table. The
    ''' method returns the info's Num_ApCprb as it stands after MyBase.Insert. The insert command's
    ''' output parameter is the only place this file produces a new key.
    ''' </summary>
    Public Function Insert(ByVal objApuracaoCPRBInfo As ApuracaoCPRBInfo) As Integer
        Try
            ValidaDados(objApuracaoCPRBInfo)
            ' The info itself is passed to the base. The return on the next line is read from that
            ' same object after the base returns.
            MyBase.Insert(objApuracaoCPRBInfo)
            ' Read after MyBase.Insert returns, so whatever key the base leaves in the info at
            ' that point is what the caller receives.
            Return objApuracaoCPRBInfo.Num_ApCprb
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the same validation as AddNew and Insert before the base update.
    ''' </summary>
    Public Sub Alter(ByVal objApuracaoCPRBInfo As ApuracaoCPRBInfo)
        Try
            ' A validation failure throws here, and MyBase.Alter is not reached.
            ValidaDados(objApuracaoCPRBInfo)
            MyBase.Alter(objApuracaoCPRBInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only the key is set on the info. The delete command binds nothing but Num_ApCprb, so the
    ''' other fields can stay at their defaults.
    ''' </summary>
    Public Sub Delete(ByVal Num_ApCprb As Integer)
        Dim objApuracaoCPRBInfo As ApuracaoCPRBInfo
        Try
            ' The key is passed on unchanged; the info built next carries it into the other
            ' overload.
            ValidaDELETE(Num_ApCprb)
            objApuracaoCPRBInfo = New ApuracaoCPRBInfo
            objApuracaoCPRBInfo.Num_ApCprb = Num_ApCprb
            ' Calls the info overload, which deletes in the database and also removes the row from
            ' the loaded recordset.
            Me.Delete(objApuracaoCPRBInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in the database first, then removes the matching row from the loaded recordset so
    ''' the local copy stops showing it. If MyBase.Delete throws, the recordset is left as it was.
    ''' </summary>
    Public Sub Delete(ByVal objApuracaoCPRBInfo As ApuracaoCPRBInfo)
        Dim objApuracaoCPRB As ApuracaoCPRB = New ApuracaoCPRB
        Try
            ValidaDELETE(objApuracaoCPRBInfo.Num_ApCprb)
            ' Runs before the local removal, so a database failure leaves both the table and the
            ' recordset untouched.
            MyBase.Delete(objApuracaoCPRBInfo)

            ' With no rows loaded there is no local copy to remove.
            If Me.RowCount <> 0 Then

                ' Position and filter are saved before the search because FindByPrimaryKey
                ' repositions the cursor. RestaurarPosicaoFiltro below puts them back after the
                ' local delete.
                Me.ArmazenarPosicaoEFiltro()

                ' A separate search info is built, so FindByPrimaryKey does not receive the
                ' caller's object.
                Dim objApuracaoCPRBInfoTemp As _
                ApuracaoCPRBInfo = _
                New ApuracaoCPRBInfo

                ' Only the key is set on the search info; the other fields stay at their defaults.
                objApuracaoCPRBInfoTemp.Num_ApCprb = objApuracaoCPRBInfo.Num_ApCprb
                ' Moves the cursor to the row with this key, or to EOF if the deleted row was not
                ' among the loaded rows.
                Me.FindByPrimaryKey(objApuracaoCPRBInfoTemp)

                ' When the row is not found, nothing is removed locally, but the saved position
                ' and filter are still restored below.
                If Not Me.DefaultView.EOF Then

                    ' adAffectCurrent limits both the delete and AcceptChanges to the found row.
                    ' Other pending edits in the recordset stay as they are.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)

                    ' Commits only the deletion of the current row, so it does not turn up later
                    ' as a pending change for the base to send.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

                End If

                ' Puts back the position and filter saved before the search, whether or not a row
                ' was removed.
                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info. The test is false when the view is at BOF or EOF, which in
    ''' ADO means there is no current row; in that case an info holding its default values is returned.
    ''' </summary>
    Public Function GetInfoData() As ApuracaoCPRBInfo
        ' A new info for each call. The caller owns it, and changes to it do not affect the row.
        Dim objApuracaoCPRBInfo As ApuracaoCPRBInfo = New ApuracaoCPRBInfo
        ' Both flags are tested because either one means no current row. With an empty recordset
        ' the defaults are returned without reading any column.
        If ((Not (Me.DefaultView.EOF) AndAlso (Not (Me.DefaultView.BOF)))) Then
            ' Unlike AddNew, this copies the key, so the info carries the row's identity for a
            ' later Alter or Delete.
            objApuracaoCPRBInfo.Num_ApCprb = Me.Num_ApCprb
            objApuracaoCPRBInfo.CodEmp_ApCprb = Me.CodEmp_ApCprb
            objApuracaoCPRBInfo.TipoApur_ApCprb = Me.TipoApur_ApCprb
            objApuracaoCPRBInfo.MesApuracao_ApCprb = Me.MesApuracao_ApCprb
            objApuracaoCPRBInfo.RecBruta_ApCprb = Me.RecBruta_ApCprb
            objApuracaoCPRBInfo.RecDesonerada_ApCprb = Me.RecDesonerada_ApCprb
            objApuracaoCPRBInfo.RecNDesonerada_ApCprb = Me.RecNDesonerada_ApCprb
            objApuracaoCPRBInfo.Exclucao_ApCprb = Me.Exclucao_ApCprb
            objApuracaoCPRBInfo.BaseCalculo_ApCprb = Me.BaseCalculo_ApCprb
            objApuracaoCPRBInfo.ValorCPRB_ApCprb = Me.ValorCPRB_ApCprb
            ' A null column leaves the matching info field at the value a new info starts with.
            ' Non-nullable columns are copied without a null test.
            If Not Me.IsColumnNull("IndSubstPatr_ApCprb") Then
                objApuracaoCPRBInfo.IndSubstPatr_ApCprb = Me.IndSubstPatr_ApCprb
            End If

            If Not Me.IsColumnNull("PerRedContrib_ApCprb") Then
                objApuracaoCPRBInfo.PerRedContrib_ApCprb = Me.PerRedContrib_ApCprb
            End If

            If Not Me.IsColumnNull("FatorPeriodo_ApCprb") Then
                objApuracaoCPRBInfo.FatorPeriodo_ApCprb = Me.FatorPeriodo_ApCprb
            End If

            ' Copied without a null test. Validation requires DtCadastro_ApCprb and UsrCad_ApCprb
            ' on any info that goes back through AddNew, Insert or Alter.
            objApuracaoCPRBInfo.DtCadastro_ApCprb = Me.DtCadastro_ApCprb
            objApuracaoCPRBInfo.UsrCad_ApCprb = Me.UsrCad_ApCprb
            If Not Me.IsColumnNull("DtAlteracao_ApCprb") Then
                objApuracaoCPRBInfo.DtAlteracao_ApCprb = Me.DtAlteracao_ApCprb
            End If

            If Not Me.IsColumnNull("UsrAlt_ApCprb") Then
                objApuracaoCPRBInfo.UsrAlt_ApCprb = Me.UsrAlt_ApCprb
            End If

            objApuracaoCPRBInfo.Adicao_ApCprb = Me.Adicao_ApCprb
            If Not Me.IsColumnNull("PerRedContribAutomatico_ApCprb") Then
                objApuracaoCPRBInfo.PerRedContribAutomatico_ApCprb = Me.PerRedContribAutomatico_ApCprb
            End If

        End If
        ' Returned whether or not a row was current. A caller cannot tell an empty result from a
        ' row whose values equal the defaults except by checking EOF or BOF itself.
        Return objApuracaoCPRBInfo
    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property calls the factory on every access and caches nothing, so each use receives its
    ''' own Parameter. The names carry "@", which the insert and join code strip to get the column
    ''' name.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters


        ''' <summary>
        ''' Shared and ReadOnly, and each read builds a new Parameter, so setting a value on one
        ''' read does not affect the next.
        ''' </summary>
        Public Shared ReadOnly Property Num_ApCprb() As UAUADODB.Parameter
            Get
                ' The key parameter is used by the insert (as output), the delete,
                ' LoadByPrimaryKey and the where and join builders.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_ApCprb", System.Data.SqlDbType.Int, 0)

            End Get
        End Property

        ''' <summary>
        ''' Size 0 is passed for fixed-size types. Only the two VarChar parameters pass a non-zero
        ''' size, 8.
        ''' </summary>
        Public Shared ReadOnly Property CodEmp_ApCprb() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodEmp_ApCprb", System.Data.SqlDbType.SmallInt, 0)

            End Get
        End Property

        ''' <summary>
        ''' TinyInt backs the Byte properties TipoApur_ApCprb and IndSubstPatr_ApCprb.
        ''' </summary>
        Public Shared ReadOnly Property TipoApur_ApCprb() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoApur_ApCprb", System.Data.SqlDbType.TinyInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property MesApuracao_ApCprb() As UAUADODB.Parameter
            Get
                ' Both required dates and DtAlteracao_ApCprb use the DateTime type with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@MesApuracao_ApCprb", System.Data.SqlDbType.DateTime, 0)

            End Get
        End Property

        Public Shared ReadOnly Property RecBruta_ApCprb() As UAUADODB.Parameter
            Get
                ' All amount, rate and factor columns are declared as adDouble with precision 18
                ' and scale 6.
                Return UAUADODBUtil.CriaADODBAParameter("@RecBruta_ApCprb", UAUADODB.DataTypeEnum.adDouble, 18, 6)

            End Get
        End Property

        ''' <summary>
        ''' Declared the same way as RecBruta_ApCprb. The four-argument overload carries precision
        ''' and scale, which the SqlDbType calls do not.
        ''' </summary>
        Public Shared ReadOnly Property RecDesonerada_ApCprb() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RecDesonerada_ApCprb", UAUADODB.DataTypeEnum.adDouble, 18, 6)

            End Get
        End Property

        Public Shared ReadOnly Property RecNDesonerada_ApCprb() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RecNDesonerada_ApCprb", UAUADODB.DataTypeEnum.adDouble, 18, 6)

            End Get
        End Property

        Public Shared ReadOnly Property Exclucao_ApCprb() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Exclucao_ApCprb", UAUADODB.DataTypeEnum.adDouble, 18, 6)

            End Get
        End Property

        Public Shared ReadOnly Property BaseCalculo_ApCprb() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BaseCalculo_ApCprb", UAUADODB.DataTypeEnum.adDouble, 18, 6)

            End Get
        End Property

        Public Shared ReadOnly Property ValorCPRB_ApCprb() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorCPRB_ApCprb", UAUADODB.DataTypeEnum.adDouble, 18, 6)

            End Get
        End Property

        Public Shared ReadOnly Property IndSubstPatr_ApCprb() As UAUADODB.Parameter
            Get
                ' Same type as TipoApur_ApCprb. Whether it is nullable is decided in AddNew and
                ' GetInfoData, not in this declaration.
                Return UAUADODBUtil.CriaADODBAParameter("@IndSubstPatr_ApCprb", System.Data.SqlDbType.TinyInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property PerRedContrib_ApCprb() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PerRedContrib_ApCprb", UAUADODB.DataTypeEnum.adDouble, 18, 6)

            End Get
        End Property

        Public Shared ReadOnly Property FatorPeriodo_ApCprb() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@FatorPeriodo_ApCprb", UAUADODB.DataTypeEnum.adDouble, 18, 6)

            End Get
        End Property

        Public Shared ReadOnly Property DtCadastro_ApCprb() As UAUADODB.Parameter
            Get
                ' Same declaration as MesApuracao_ApCprb, although only DtCadastro_ApCprb and
                ' MesApuracao_ApCprb are required by ValidaDadosNotNull.
                Return UAUADODBUtil.CriaADODBAParameter("@DtCadastro_ApCprb", System.Data.SqlDbType.DateTime, 0)

            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_ApCprb() As UAUADODB.Parameter
            Get
                ' UsrCad_ApCprb and UsrAlt_ApCprb are both declared VarChar with size 8.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ApCprb", System.Data.SqlDbType.VarChar, 8)

            End Get
        End Property

        Public Shared ReadOnly Property DtAlteracao_ApCprb() As UAUADODB.Parameter
            Get
                ' DtAlteracao_ApCprb is nullable, yet it is declared exactly like the required
                ' dates. Nothing in the parameter marks it as optional.
                Return UAUADODBUtil.CriaADODBAParameter("@DtAlteracao_ApCprb", System.Data.SqlDbType.DateTime, 0)

            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_ApCprb() As UAUADODB.Parameter
            Get
                ' Size 8 matches UsrCad_ApCprb.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ApCprb", System.Data.SqlDbType.VarChar, 8)

            End Get
        End Property

        Public Shared ReadOnly Property Adicao_ApCprb() As UAUADODB.Parameter
            Get
                ' Adicao_ApCprb is appended after UsrAlt_ApCprb in CreateParameters and uses the
                ' same adDouble precision and scale as the other amounts.
                Return UAUADODBUtil.CriaADODBAParameter("@Adicao_ApCprb", UAUADODB.DataTypeEnum.adDouble, 18, 6)

            End Get
        End Property

        Public Shared ReadOnly Property PerRedContribAutomatico_ApCprb() As UAUADODB.Parameter
            Get
                ' A Bit parameter backs the Boolean PerRedContribAutomatico_ApCprb property.
                Return UAUADODBUtil.CriaADODBAParameter("@PerRedContribAutomatico_ApCprb", System.Data.SqlDbType.Bit, 0)

            End Get
        End Property

    End Class
#End Region

#Region "String Properties"
    ''' <summary>
    ''' Each constant equals the column name and the matching parameter name without "@". AddNew,
    ''' GetInfoData and the tear-offs look columns up by these strings, so renaming one must be
    ''' mirrored in Parameters.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames


        ''' <summary>
        ''' These strings serve as the dictionary key in the join tear-off lookups and as the column
        ''' name in where and aggregate parameters.
        ''' </summary>
        Public Const Num_ApCprb As String = "Num_ApCprb"
        Public Const CodEmp_ApCprb As String = "CodEmp_ApCprb"
        Public Const TipoApur_ApCprb As String = "TipoApur_ApCprb"
        Public Const MesApuracao_ApCprb As String = "MesApuracao_ApCprb"
        Public Const RecBruta_ApCprb As String = "RecBruta_ApCprb"
        Public Const RecDesonerada_ApCprb As String = "RecDesonerada_ApCprb"
        Public Const RecNDesonerada_ApCprb As String = "RecNDesonerada_ApCprb"
        Public Const Exclucao_ApCprb As String = "Exclucao_ApCprb"
        Public Const BaseCalculo_ApCprb As String = "BaseCalculo_ApCprb"
        Public Const ValorCPRB_ApCprb As String = "ValorCPRB_ApCprb"
        Public Const IndSubstPatr_ApCprb As String = "IndSubstPatr_ApCprb"
        Public Const PerRedContrib_ApCprb As String = "PerRedContrib_ApCprb"
        Public Const FatorPeriodo_ApCprb As String = "FatorPeriodo_ApCprb"
        Public Const DtCadastro_ApCprb As String = "DtCadastro_ApCprb"
        Public Const UsrCad_ApCprb As String = "UsrCad_ApCprb"
        Public Const DtAlteracao_ApCprb As String = "DtAlteracao_ApCprb"
        Public Const UsrAlt_ApCprb As String = "UsrAlt_ApCprb"
        Public Const Adicao_ApCprb As String = "Adicao_ApCprb"
        ''' <summary>
        ''' The last of the 19 constants, one for each MyFields slot and each Parameters property.
        ''' </summary>
        Public Const PerRedContribAutomatico_ApCprb As String = "PerRedContribAutomatico_ApCprb"

    End Class

    ''' <summary>
    ''' Re-exposes ColumnNames through instance properties for COM clients. COM reaches instance
    ''' members but not Const fields, and ColumnNames itself is hidden from COM.
    ''' </summary>
    <ComClass()> _
    Public Class ApuracaoCPRBColumnNames


        ''' <summary>
        ''' An instance property over the Const, so a COM client holding the object from
        ''' ColumnNamesCOM reads the same string as .NET code.
        ''' </summary>
        Public ReadOnly Property Num_ApCprb() As String
            Get
                Return ColumnNames.Num_ApCprb
            End Get
        End Property

        Public ReadOnly Property CodEmp_ApCprb() As String
            Get
                Return ColumnNames.CodEmp_ApCprb
            End Get
        End Property

        Public ReadOnly Property TipoApur_ApCprb() As String
            Get
                Return ColumnNames.TipoApur_ApCprb
            End Get
        End Property

        Public ReadOnly Property MesApuracao_ApCprb() As String
            Get
                Return ColumnNames.MesApuracao_ApCprb
            End Get
        End Property

        Public ReadOnly Property RecBruta_ApCprb() As String
            Get
                Return ColumnNames.RecBruta_ApCprb
            End Get
        End Property

        Public ReadOnly Property RecDesonerada_ApCprb() As String
            Get
                Return ColumnNames.RecDesonerada_ApCprb
            End Get
        End Property

        Public ReadOnly Property RecNDesonerada_ApCprb() As String
            Get
                Return ColumnNames.RecNDesonerada_ApCprb
            End Get
        End Property

        Public ReadOnly Property Exclucao_ApCprb() As String
            Get
                Return ColumnNames.Exclucao_ApCprb
            End Get
        End Property

        Public ReadOnly Property BaseCalculo_ApCprb() As String
            Get
                Return ColumnNames.BaseCalculo_ApCprb
            End Get
        End Property

        Public ReadOnly Property ValorCPRB_ApCprb() As String
            Get
                Return ColumnNames.ValorCPRB_ApCprb
            End Get
        End Property

        Public ReadOnly Property IndSubstPatr_ApCprb() As String
            Get
                Return ColumnNames.IndSubstPatr_ApCprb
            End Get
        End Property

        Public ReadOnly Property PerRedContrib_ApCprb() As String
            Get
                Return ColumnNames.PerRedContrib_ApCprb
            End Get
        End Property

        Public ReadOnly Property FatorPeriodo_ApCprb() As String
            Get
                Return ColumnNames.FatorPeriodo_ApCprb
            End Get
        End Property

        Public ReadOnly Property DtCadastro_ApCprb() As String
            Get
                Return ColumnNames.DtCadastro_ApCprb
            End Get
        End Property

        Public ReadOnly Property UsrCad_ApCprb() As String
            Get
                Return ColumnNames.UsrCad_ApCprb
            End Get
        End Property

        Public ReadOnly Property DtAlteracao_ApCprb() As String
            Get
                Return ColumnNames.DtAlteracao_ApCprb
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ApCprb() As String
            Get
                Return ColumnNames.UsrAlt_ApCprb
            End Get
        End Property

        Public ReadOnly Property Adicao_ApCprb() As String
            Get
                Return ColumnNames.Adicao_ApCprb
            End Get
        End Property

        Public ReadOnly Property PerRedContribAutomatico_ApCprb() As String
            Get
                ' Returns the constant directly, so this class and ColumnNames cannot drift apart
                ' unless one of the constants is renamed.
                Return ColumnNames.PerRedContribAutomatico_ApCprb
            End Get
        End Property

    End Class
#End Region

#Region "MyFields"
    ''' <summary>
    ''' One Field slot per column. Every typed property passes its slot to GetField along with the
    ''' column name.
    ''' </summary>
    Private Class MyFields


        ''' <summary>
        ''' Starts as Nothing, and the typed properties pass it to GetField on every get and set.
        ''' </summary>
        Public Property Num_ApCprb As UAUADODB.Field

        Public Property CodEmp_ApCprb As UAUADODB.Field

        Public Property TipoApur_ApCprb As UAUADODB.Field

        Public Property MesApuracao_ApCprb As UAUADODB.Field

        Public Property RecBruta_ApCprb As UAUADODB.Field

        Public Property RecDesonerada_ApCprb As UAUADODB.Field

        Public Property RecNDesonerada_ApCprb As UAUADODB.Field

        Public Property Exclucao_ApCprb As UAUADODB.Field

        Public Property BaseCalculo_ApCprb As UAUADODB.Field

        Public Property ValorCPRB_ApCprb As UAUADODB.Field

        Public Property IndSubstPatr_ApCprb As UAUADODB.Field

        Public Property PerRedContrib_ApCprb As UAUADODB.Field

        Public Property FatorPeriodo_ApCprb As UAUADODB.Field

        Public Property DtCadastro_ApCprb As UAUADODB.Field

        Public Property UsrCad_ApCprb As UAUADODB.Field

        Public Property DtAlteracao_ApCprb As UAUADODB.Field

        Public Property UsrAlt_ApCprb As UAUADODB.Field

        Public Property Adicao_ApCprb As UAUADODB.Field

        ''' <summary>
        ''' The slot for the Bit column, the last of the 19.
        ''' </summary>
        Public Property PerRedContribAutomatico_ApCprb As UAUADODB.Field

    End Class
#End Region


#Region "Where Clause"
    ''' <summary>
    ''' Filter builder bound to one entity. Each column property adds an Equal condition to that
    ''' entity's Query on first use.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause


        ''' <summary>
        ''' The entity is kept for its Query and QuerySource, which the tear-off reaches through
        ''' _entity.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub


        ''' <summary>
        ''' One tear-off per clause, created on first use.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' The tear-off keeps nothing except the clause reference, so one instance can
                ' serve every column.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' The first access registers one condition through the tear-off and caches it. Later
        ''' accesses return that same object, so reading Where.Num_ApCprb repeatedly adds a single
        ''' condition.
        ''' </summary>
        Public ReadOnly Property [Num_ApCprb]() As WhereParameter
            Get
                If _Num_ApCprb_W Is Nothing Then
                    ' TearOff.Num_ApCprb registers the condition as a side effect of being read,
                    ' so this assignment is what adds the condition to the Query.
                    _Num_ApCprb_W = TearOff.Num_ApCprb
                End If
                Return _Num_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [CodEmp_ApCprb]() As WhereParameter
            Get
                If _CodEmp_ApCprb_W Is Nothing Then
                    ' Same caching as Num_ApCprb. A second read of Where.CodEmp_ApCprb returns the
                    ' cached parameter and adds nothing.
                    _CodEmp_ApCprb_W = TearOff.CodEmp_ApCprb
                End If
                Return _CodEmp_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [TipoApur_ApCprb]() As WhereParameter
            Get
                If _TipoApur_ApCprb_W Is Nothing Then
                    _TipoApur_ApCprb_W = TearOff.TipoApur_ApCprb
                End If
                Return _TipoApur_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [MesApuracao_ApCprb]() As WhereParameter
            Get
                If _MesApuracao_ApCprb_W Is Nothing Then
                    _MesApuracao_ApCprb_W = TearOff.MesApuracao_ApCprb
                End If
                Return _MesApuracao_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [RecBruta_ApCprb]() As WhereParameter
            Get
                If _RecBruta_ApCprb_W Is Nothing Then
                    _RecBruta_ApCprb_W = TearOff.RecBruta_ApCprb
                End If
                Return _RecBruta_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [RecDesonerada_ApCprb]() As WhereParameter
            Get
                If _RecDesonerada_ApCprb_W Is Nothing Then
                    _RecDesonerada_ApCprb_W = TearOff.RecDesonerada_ApCprb
                End If
                Return _RecDesonerada_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [RecNDesonerada_ApCprb]() As WhereParameter
            Get
                If _RecNDesonerada_ApCprb_W Is Nothing Then
                    _RecNDesonerada_ApCprb_W = TearOff.RecNDesonerada_ApCprb
                End If
                Return _RecNDesonerada_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [Exclucao_ApCprb]() As WhereParameter
            Get
                If _Exclucao_ApCprb_W Is Nothing Then
                    _Exclucao_ApCprb_W = TearOff.Exclucao_ApCprb
                End If
                Return _Exclucao_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [BaseCalculo_ApCprb]() As WhereParameter
            Get
                If _BaseCalculo_ApCprb_W Is Nothing Then
                    _BaseCalculo_ApCprb_W = TearOff.BaseCalculo_ApCprb
                End If
                Return _BaseCalculo_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [ValorCPRB_ApCprb]() As WhereParameter
            Get
                If _ValorCPRB_ApCprb_W Is Nothing Then
                    _ValorCPRB_ApCprb_W = TearOff.ValorCPRB_ApCprb
                End If
                Return _ValorCPRB_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [IndSubstPatr_ApCprb]() As WhereParameter
            Get
                If _IndSubstPatr_ApCprb_W Is Nothing Then
                    _IndSubstPatr_ApCprb_W = TearOff.IndSubstPatr_ApCprb
                End If
                Return _IndSubstPatr_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [PerRedContrib_ApCprb]() As WhereParameter
            Get
                If _PerRedContrib_ApCprb_W Is Nothing Then
                    _PerRedContrib_ApCprb_W = TearOff.PerRedContrib_ApCprb
                End If
                Return _PerRedContrib_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [FatorPeriodo_ApCprb]() As WhereParameter
            Get
                If _FatorPeriodo_ApCprb_W Is Nothing Then
                    _FatorPeriodo_ApCprb_W = TearOff.FatorPeriodo_ApCprb
                End If
                Return _FatorPeriodo_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [DtCadastro_ApCprb]() As WhereParameter
            Get
                If _DtCadastro_ApCprb_W Is Nothing Then
                    _DtCadastro_ApCprb_W = TearOff.DtCadastro_ApCprb
                End If
                Return _DtCadastro_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [UsrCad_ApCprb]() As WhereParameter
            Get
                If _UsrCad_ApCprb_W Is Nothing Then
                    _UsrCad_ApCprb_W = TearOff.UsrCad_ApCprb
                End If
                Return _UsrCad_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [DtAlteracao_ApCprb]() As WhereParameter
            Get
                If _DtAlteracao_ApCprb_W Is Nothing Then
                    _DtAlteracao_ApCprb_W = TearOff.DtAlteracao_ApCprb
                End If
                Return _DtAlteracao_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [UsrAlt_ApCprb]() As WhereParameter
            Get
                If _UsrAlt_ApCprb_W Is Nothing Then
                    _UsrAlt_ApCprb_W = TearOff.UsrAlt_ApCprb
                End If
                Return _UsrAlt_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [Adicao_ApCprb]() As WhereParameter
            Get
                If _Adicao_ApCprb_W Is Nothing Then
                    _Adicao_ApCprb_W = TearOff.Adicao_ApCprb
                End If
                Return _Adicao_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [PerRedContribAutomatico_ApCprb]() As WhereParameter
            Get
                If _PerRedContribAutomatico_ApCprb_W Is Nothing Then
                    _PerRedContribAutomatico_ApCprb_W = TearOff.PerRedContribAutomatico_ApCprb
                End If
                Return _PerRedContribAutomatico_ApCprb_W
            End Get
        End Property


        ''' <summary>
        ''' Nothing until Where.Num_ApCprb is first read, and set back to Nothing by
        ''' WhereClauseReset.
        ''' </summary>
        Private _Num_ApCprb_W As WhereParameter = Nothing

        Private _CodEmp_ApCprb_W As WhereParameter = Nothing

        Private _TipoApur_ApCprb_W As WhereParameter = Nothing

        Private _MesApuracao_ApCprb_W As WhereParameter = Nothing

        Private _RecBruta_ApCprb_W As WhereParameter = Nothing

        Private _RecDesonerada_ApCprb_W As WhereParameter = Nothing

        Private _RecNDesonerada_ApCprb_W As WhereParameter = Nothing

        Private _Exclucao_ApCprb_W As WhereParameter = Nothing

        Private _BaseCalculo_ApCprb_W As WhereParameter = Nothing

        Private _ValorCPRB_ApCprb_W As WhereParameter = Nothing

        Private _IndSubstPatr_ApCprb_W As WhereParameter = Nothing

        Private _PerRedContrib_ApCprb_W As WhereParameter = Nothing

        Private _FatorPeriodo_ApCprb_W As WhereParameter = Nothing

        Private _DtCadastro_ApCprb_W As WhereParameter = Nothing

        Private _UsrCad_ApCprb_W As WhereParameter = Nothing

        Private _DtAlteracao_ApCprb_W As WhereParameter = Nothing

        Private _UsrAlt_ApCprb_W As WhereParameter = Nothing

        Private _Adicao_ApCprb_W As WhereParameter = Nothing

        Private _PerRedContribAutomatico_ApCprb_W As WhereParameter = Nothing

        ''' <summary>
        ''' Set once in the constructor. It supplies the Query that receives every registration and
        ''' the table name used to qualify it.
        ''' </summary>
        Private _entity As BusinessEntity


        ''' <summary>
        ''' Clears the cached parameters along with the query's list. If the caches were kept, the
        ''' next Where.X would hand back an object the flushed query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' The caches are cleared one by one. A column added to the class needs a matching line
            ' here, or its old parameter would survive a reset.
            _Num_ApCprb_W = Nothing

            _CodEmp_ApCprb_W = Nothing

            _TipoApur_ApCprb_W = Nothing

            _MesApuracao_ApCprb_W = Nothing

            _RecBruta_ApCprb_W = Nothing

            _RecDesonerada_ApCprb_W = Nothing

            _RecNDesonerada_ApCprb_W = Nothing

            _Exclucao_ApCprb_W = Nothing

            _BaseCalculo_ApCprb_W = Nothing

            _ValorCPRB_ApCprb_W = Nothing

            _IndSubstPatr_ApCprb_W = Nothing

            _PerRedContrib_ApCprb_W = Nothing

            _FatorPeriodo_ApCprb_W = Nothing

            _DtCadastro_ApCprb_W = Nothing

            _UsrCad_ApCprb_W = Nothing

            _DtAlteracao_ApCprb_W = Nothing

            _UsrAlt_ApCprb_W = Nothing

            _Adicao_ApCprb_W = Nothing

            _PerRedContribAutomatico_ApCprb_W = Nothing
            ' Flushed after the caches are cleared, so the next property access registers a fresh
            ' parameter.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Nothing until TearOff is first read, and it is not cleared by WhereClauseReset because
        ''' it caches no parameters.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        <ComVisible(False)> _
        Public Class TearOffWhereParameter


            ''' <summary>
            ''' Holds the owning clause so the properties can reach the entity through
            ''' _clause._entity.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Every access creates and registers a new Equal condition. Reading Where.TearOff.X
            ''' twice therefore adds two conditions on the same column, while Where.X adds only one.
            ''' </summary>
            Public ReadOnly Property [Num_ApCprb]() As WhereParameter
                Get
                    ' Each parameter pairs the column constant with a new Parameter from
                    ' Parameters and the Equal operand. Other operators are not chosen here.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ApCprb, Parameters.Num_ApCprb, WhereParameter.Operand.Equal)
                    ' Registered with QuerySource as the table, unlike aggregate parameters, which
                    ' are added without a table.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The same object that was registered is returned, so values set on it later
                    ' reach the Query.
                    Return where
                End Get
            End Property

            Public ReadOnly Property [CodEmp_ApCprb]() As WhereParameter
                Get
                    ' Registered under the entity's QuerySource in the same way as the key.
                    ' Example: reading it twice through TearOff adds two CodEmp_ApCprb conditions.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEmp_ApCprb, Parameters.CodEmp_ApCprb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [TipoApur_ApCprb]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoApur_ApCprb, Parameters.TipoApur_ApCprb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [MesApuracao_ApCprb]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MesApuracao_ApCprb, Parameters.MesApuracao_ApCprb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [RecBruta_ApCprb]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.RecBruta_ApCprb, Parameters.RecBruta_ApCprb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [RecDesonerada_ApCprb]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.RecDesonerada_ApCprb, Parameters.RecDesonerada_ApCprb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [RecNDesonerada_ApCprb]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.RecNDesonerada_ApCprb, Parameters.RecNDesonerada_ApCprb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Exclucao_ApCprb]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Exclucao_ApCprb, Parameters.Exclucao_ApCprb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [BaseCalculo_ApCprb]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.BaseCalculo_ApCprb, Parameters.BaseCalculo_ApCprb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [ValorCPRB_ApCprb]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorCPRB_ApCprb, Parameters.ValorCPRB_ApCprb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [IndSubstPatr_ApCprb]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IndSubstPatr_ApCprb, Parameters.IndSubstPatr_ApCprb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [PerRedContrib_ApCprb]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PerRedContrib_ApCprb, Parameters.PerRedContrib_ApCprb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [FatorPeriodo_ApCprb]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.FatorPeriodo_ApCprb, Parameters.FatorPeriodo_ApCprb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [DtCadastro_ApCprb]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtCadastro_ApCprb, Parameters.DtCadastro_ApCprb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [UsrCad_ApCprb]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ApCprb, Parameters.UsrCad_ApCprb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [DtAlteracao_ApCprb]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAlteracao_ApCprb, Parameters.DtAlteracao_ApCprb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [UsrAlt_ApCprb]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_ApCprb, Parameters.UsrAlt_ApCprb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Adicao_ApCprb]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Adicao_ApCprb, Parameters.Adicao_ApCprb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [PerRedContribAutomatico_ApCprb]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PerRedContribAutomatico_ApCprb, Parameters.PerRedContribAutomatico_ApCprb, WhereParameter.Operand.Equal)
                    ' Registered like every other column. It is the last of the 19 tear-off
                    ' properties, matching the order in CreateParameters.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set in the constructor, which is the only place the tear-off obtains the entity's
            ''' Query.
            ''' </summary>
            Private _clause As WhereClause
        End Class

    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Aggregate builder bound to one entity. Parameters go to the entity's Query without a table
    ''' qualifier.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause


        ''' <summary>
        ''' The entity is kept for its Query. Unlike WhereClause, nothing here reads QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub


        ''' <summary>
        ''' Created on first use and kept through AggregateClauseReset, since it holds no parameters
        ''' of its own.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' The first access registers one aggregate parameter and caches it. Repeated reads return
        ''' the same object.
        ''' </summary>
        Public ReadOnly Property [Num_ApCprb]() As AggregateParameter
            Get
                ' Registration happens inside TearOff.Num_ApCprb, so the first read adds one
                ' aggregate parameter and later reads add none.
                If _Num_ApCprb_W Is Nothing Then
                    _Num_ApCprb_W = TearOff.Num_ApCprb
                End If
                Return _Num_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [CodEmp_ApCprb]() As AggregateParameter
            Get
                ' Same lazy pattern. Only the first read reaches the tear-off.
                If _CodEmp_ApCprb_W Is Nothing Then
                    _CodEmp_ApCprb_W = TearOff.CodEmp_ApCprb
                End If
                Return _CodEmp_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [TipoApur_ApCprb]() As AggregateParameter
            Get
                If _TipoApur_ApCprb_W Is Nothing Then
                    _TipoApur_ApCprb_W = TearOff.TipoApur_ApCprb
                End If
                Return _TipoApur_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [MesApuracao_ApCprb]() As AggregateParameter
            Get
                If _MesApuracao_ApCprb_W Is Nothing Then
                    _MesApuracao_ApCprb_W = TearOff.MesApuracao_ApCprb
                End If
                Return _MesApuracao_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [RecBruta_ApCprb]() As AggregateParameter
            Get
                If _RecBruta_ApCprb_W Is Nothing Then
                    _RecBruta_ApCprb_W = TearOff.RecBruta_ApCprb
                End If
                Return _RecBruta_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [RecDesonerada_ApCprb]() As AggregateParameter
            Get
                If _RecDesonerada_ApCprb_W Is Nothing Then
                    _RecDesonerada_ApCprb_W = TearOff.RecDesonerada_ApCprb
                End If
                Return _RecDesonerada_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [RecNDesonerada_ApCprb]() As AggregateParameter
            Get
                If _RecNDesonerada_ApCprb_W Is Nothing Then
                    _RecNDesonerada_ApCprb_W = TearOff.RecNDesonerada_ApCprb
                End If
                Return _RecNDesonerada_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [Exclucao_ApCprb]() As AggregateParameter
            Get
                If _Exclucao_ApCprb_W Is Nothing Then
                    _Exclucao_ApCprb_W = TearOff.Exclucao_ApCprb
                End If
                Return _Exclucao_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [BaseCalculo_ApCprb]() As AggregateParameter
            Get
                If _BaseCalculo_ApCprb_W Is Nothing Then
                    _BaseCalculo_ApCprb_W = TearOff.BaseCalculo_ApCprb
                End If
                Return _BaseCalculo_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [ValorCPRB_ApCprb]() As AggregateParameter
            Get
                If _ValorCPRB_ApCprb_W Is Nothing Then
                    _ValorCPRB_ApCprb_W = TearOff.ValorCPRB_ApCprb
                End If
                Return _ValorCPRB_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [IndSubstPatr_ApCprb]() As AggregateParameter
            Get
                If _IndSubstPatr_ApCprb_W Is Nothing Then
                    _IndSubstPatr_ApCprb_W = TearOff.IndSubstPatr_ApCprb
                End If
                Return _IndSubstPatr_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [PerRedContrib_ApCprb]() As AggregateParameter
            Get
                If _PerRedContrib_ApCprb_W Is Nothing Then
                    _PerRedContrib_ApCprb_W = TearOff.PerRedContrib_ApCprb
                End If
                Return _PerRedContrib_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [FatorPeriodo_ApCprb]() As AggregateParameter
            Get
                If _FatorPeriodo_ApCprb_W Is Nothing Then
                    _FatorPeriodo_ApCprb_W = TearOff.FatorPeriodo_ApCprb
                End If
                Return _FatorPeriodo_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [DtCadastro_ApCprb]() As AggregateParameter
            Get
                If _DtCadastro_ApCprb_W Is Nothing Then
                    _DtCadastro_ApCprb_W = TearOff.DtCadastro_ApCprb
                End If
                Return _DtCadastro_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [UsrCad_ApCprb]() As AggregateParameter
            Get
                If _UsrCad_ApCprb_W Is Nothing Then
                    _UsrCad_ApCprb_W = TearOff.UsrCad_ApCprb
                End If
                Return _UsrCad_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [DtAlteracao_ApCprb]() As AggregateParameter
            Get
                If _DtAlteracao_ApCprb_W Is Nothing Then
                    _DtAlteracao_ApCprb_W = TearOff.DtAlteracao_ApCprb
                End If
                Return _DtAlteracao_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [UsrAlt_ApCprb]() As AggregateParameter
            Get
                If _UsrAlt_ApCprb_W Is Nothing Then
                    _UsrAlt_ApCprb_W = TearOff.UsrAlt_ApCprb
                End If
                Return _UsrAlt_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [Adicao_ApCprb]() As AggregateParameter
            Get
                If _Adicao_ApCprb_W Is Nothing Then
                    _Adicao_ApCprb_W = TearOff.Adicao_ApCprb
                End If
                Return _Adicao_ApCprb_W
            End Get
        End Property

        Public ReadOnly Property [PerRedContribAutomatico_ApCprb]() As AggregateParameter
            Get
                If _PerRedContribAutomatico_ApCprb_W Is Nothing Then
                    _PerRedContribAutomatico_ApCprb_W = TearOff.PerRedContribAutomatico_ApCprb
                End If
                Return _PerRedContribAutomatico_ApCprb_W
            End Get
        End Property


        ''' <summary>
        ''' Nothing until the first read, and set back to Nothing by AggregateClauseReset.
        ''' </summary>
        Private _Num_ApCprb_W As AggregateParameter = Nothing

        Private _CodEmp_ApCprb_W As AggregateParameter = Nothing

        Private _TipoApur_ApCprb_W As AggregateParameter = Nothing

        Private _MesApuracao_ApCprb_W As AggregateParameter = Nothing

        Private _RecBruta_ApCprb_W As AggregateParameter = Nothing

        Private _RecDesonerada_ApCprb_W As AggregateParameter = Nothing

        Private _RecNDesonerada_ApCprb_W As AggregateParameter = Nothing

        Private _Exclucao_ApCprb_W As AggregateParameter = Nothing

        Private _BaseCalculo_ApCprb_W As AggregateParameter = Nothing

        Private _ValorCPRB_ApCprb_W As AggregateParameter = Nothing

        Private _IndSubstPatr_ApCprb_W As AggregateParameter = Nothing

        Private _PerRedContrib_ApCprb_W As AggregateParameter = Nothing

        Private _FatorPeriodo_ApCprb_W As AggregateParameter = Nothing

        Private _DtCadastro_ApCprb_W As AggregateParameter = Nothing

        Private _UsrCad_ApCprb_W As AggregateParameter = Nothing

        Private _DtAlteracao_ApCprb_W As AggregateParameter = Nothing

        Private _UsrAlt_ApCprb_W As AggregateParameter = Nothing

        Private _Adicao_ApCprb_W As AggregateParameter = Nothing

        Private _PerRedContribAutomatico_ApCprb_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Set once in the constructor and used only to reach Query.
        ''' </summary>
        Private _entity As BusinessEntity


        ''' <summary>
        ''' Clears the cached aggregate parameters and then flushes the query's list. Without
        ''' clearing the caches, the next access would return a parameter the query no longer holds.
        ''' </summary>
        Public Sub AggregateClauseReset()

        ' Clears the caches before the flush below, so no cached parameter outlives the list the
        ' query holds.
        _Num_ApCprb_W = Nothing
        _CodEmp_ApCprb_W = Nothing
        _TipoApur_ApCprb_W = Nothing
        _MesApuracao_ApCprb_W = Nothing
        _RecBruta_ApCprb_W = Nothing
        _RecDesonerada_ApCprb_W = Nothing
        _RecNDesonerada_ApCprb_W = Nothing
        _Exclucao_ApCprb_W = Nothing
        _BaseCalculo_ApCprb_W = Nothing
        _ValorCPRB_ApCprb_W = Nothing
        _IndSubstPatr_ApCprb_W = Nothing
        _PerRedContrib_ApCprb_W = Nothing
        _FatorPeriodo_ApCprb_W = Nothing
        _DtCadastro_ApCprb_W = Nothing
        _UsrCad_ApCprb_W = Nothing
        _DtAlteracao_ApCprb_W = Nothing
        _UsrAlt_ApCprb_W = Nothing
        _Adicao_ApCprb_W = Nothing
        _PerRedContribAutomatico_ApCprb_W = Nothing
            ' Flushed after every cache has been cleared. The next read then registers a new
            ' aggregate parameter.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Nothing until TearOff is read.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter


            ''' <summary>
            ''' Keeps the clause so that each property can reach _clause._entity.Query.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Every access creates and registers a new aggregate parameter. AggregateClause.X
            ''' caches the first one, so only direct tear-off access adds duplicates.
            ''' </summary>
            Public ReadOnly Property [Num_ApCprb]() As AggregateParameter
                Get
                    ' The aggregate parameter takes the column constant and a new Parameter. No
                    ' table name or operand is given.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ApCprb, Parameters.Num_ApCprb)
                    ' AddAggregateParameter receives only the parameter, unlike the where
                    ' registration, which also passes QuerySource.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [CodEmp_ApCprb]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEmp_ApCprb, Parameters.CodEmp_ApCprb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [TipoApur_ApCprb]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoApur_ApCprb, Parameters.TipoApur_ApCprb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [MesApuracao_ApCprb]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesApuracao_ApCprb, Parameters.MesApuracao_ApCprb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [RecBruta_ApCprb]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RecBruta_ApCprb, Parameters.RecBruta_ApCprb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [RecDesonerada_ApCprb]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RecDesonerada_ApCprb, Parameters.RecDesonerada_ApCprb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [RecNDesonerada_ApCprb]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RecNDesonerada_ApCprb, Parameters.RecNDesonerada_ApCprb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Exclucao_ApCprb]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Exclucao_ApCprb, Parameters.Exclucao_ApCprb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [BaseCalculo_ApCprb]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BaseCalculo_ApCprb, Parameters.BaseCalculo_ApCprb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [ValorCPRB_ApCprb]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorCPRB_ApCprb, Parameters.ValorCPRB_ApCprb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [IndSubstPatr_ApCprb]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndSubstPatr_ApCprb, Parameters.IndSubstPatr_ApCprb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [PerRedContrib_ApCprb]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PerRedContrib_ApCprb, Parameters.PerRedContrib_ApCprb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [FatorPeriodo_ApCprb]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FatorPeriodo_ApCprb, Parameters.FatorPeriodo_ApCprb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [DtCadastro_ApCprb]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtCadastro_ApCprb, Parameters.DtCadastro_ApCprb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [UsrCad_ApCprb]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ApCprb, Parameters.UsrCad_ApCprb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [DtAlteracao_ApCprb]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAlteracao_ApCprb, Parameters.DtAlteracao_ApCprb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [UsrAlt_ApCprb]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_ApCprb, Parameters.UsrAlt_ApCprb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Adicao_ApCprb]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Adicao_ApCprb, Parameters.Adicao_ApCprb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [PerRedContribAutomatico_ApCprb]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PerRedContribAutomatico_ApCprb, Parameters.PerRedContribAutomatico_ApCprb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The only link to the entity. The tear-off reaches its Query through this clause.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

    End Class
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wrapper over one JoinParameter. Conditions and result columns are stored on that parameter,
    ''' not in this object.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause


        ''' <summary>
        ''' The wrapper stores only the JoinParameter. Conditions, result columns and the alias all
        ''' live on that parameter.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub


        ''' <summary>
        ''' The tear-off works on the same JoinParameter as this wrapper, so both routes see the
        ''' same conditions.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                ' The tear-off is bound to the same JoinParameter as this wrapper.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' Passes the column name unchanged to the JoinParameter, which holds the result-column
        ''' list.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        ''' <summary>
        ''' Removes every result column added through AddResultColumn on this JoinParameter.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' Acts on the shared JoinParameter, so the columns are removed for every wrapper
            ' around it, not just this one.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Empties the conditions on the shared JoinParameter. The _X_J fields cached in this
        ''' wrapper are also set back to Nothing, so the next read registers a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Clearing the dictionary first and then the caches leaves no cached condition
            ' pointing at an entry that is gone.
            _joinparameter.JoinConditions.Clear()
            _Num_ApCprb_J = Nothing
            _CodEmp_ApCprb_J = Nothing
            _TipoApur_ApCprb_J = Nothing
            _MesApuracao_ApCprb_J = Nothing
            _RecBruta_ApCprb_J = Nothing
            _RecDesonerada_ApCprb_J = Nothing
            _RecNDesonerada_ApCprb_J = Nothing
            _Exclucao_ApCprb_J = Nothing
            _BaseCalculo_ApCprb_J = Nothing
            _ValorCPRB_ApCprb_J = Nothing
            _IndSubstPatr_ApCprb_J = Nothing
            _PerRedContrib_ApCprb_J = Nothing
            _FatorPeriodo_ApCprb_J = Nothing
            _DtCadastro_ApCprb_J = Nothing
            _UsrCad_ApCprb_J = Nothing
            _DtAlteracao_ApCprb_J = Nothing
            _UsrAlt_ApCprb_J = Nothing
            _Adicao_ApCprb_J = Nothing
            _PerRedContribAutomatico_ApCprb_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition stored under the computed column key, creating it when the key is
        ''' missing. The default operand is Equal.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim Column As String

            ' Name shouldn't contain the "@", it ruins the COMClass layer
            If FromJoinClause Is Nothing Then
                ' With no source clause, the key is the bare column name. Example:
                ' Parameters.CodEmp_ApCprb gives "CodEmp_ApCprb", the same key the tear-off looks
                ' up.
                Column = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause, the key is qualified by that clause's alias. Example:
                ' alias A and Parameters.RecBruta_ApCprb give "[A].[RecBruta_ApCprb]", which never
                ' matches a bare tear-off key.
                Column = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim condition As JoinCondition
            ' Finding an existing key returns that condition as it is; nothing about it is changed
            ' here.
            If _joinparameter.JoinConditions.ContainsKey(Column) Then
                ' The stored condition is returned as it is. An Operand passed on this call is
                ' ignored when the key already exists.
                condition = _joinparameter.JoinConditions(Column)
            Else
                ' A condition created here has Nothing as its last argument, whereas the tear-off
                ' passes "ApuracaoCPRB" in that position.
                condition = New JoinCondition(Column, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If

            ' The same object that was stored, so changes made to it by the caller show up in the
            ' JoinParameter.
            Return condition
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy.Item returns a new JoinClause on every call,
        ''' so this cache lasts only as long as one wrapper. The condition itself is found again
        ''' through the tear-off lookup.
        ''' </summary>
        Public ReadOnly Property [Num_ApCprb]() As JoinCondition
            Get
                ' Set back to Nothing by ClearJoinConditions, so the next read looks the condition
                ' up or creates it again.
                If _Num_ApCprb_J Is Nothing Then
                    _Num_ApCprb_J = TearOff.Num_ApCprb
                End If
                Return _Num_ApCprb_J
            End Get
        End Property

        Public ReadOnly Property [CodEmp_ApCprb]() As JoinCondition
            Get
                ' Same caching as Num_ApCprb, limited to this wrapper instance.
                If _CodEmp_ApCprb_J Is Nothing Then
                    _CodEmp_ApCprb_J = TearOff.CodEmp_ApCprb
                End If
                Return _CodEmp_ApCprb_J
            End Get
        End Property

        Public ReadOnly Property [TipoApur_ApCprb]() As JoinCondition
            Get
                If _TipoApur_ApCprb_J Is Nothing Then
                    _TipoApur_ApCprb_J = TearOff.TipoApur_ApCprb
                End If
                Return _TipoApur_ApCprb_J
            End Get
        End Property

        Public ReadOnly Property [MesApuracao_ApCprb]() As JoinCondition
            Get
                If _MesApuracao_ApCprb_J Is Nothing Then
                    _MesApuracao_ApCprb_J = TearOff.MesApuracao_ApCprb
                End If
                Return _MesApuracao_ApCprb_J
            End Get
        End Property

        Public ReadOnly Property [RecBruta_ApCprb]() As JoinCondition
            Get
                If _RecBruta_ApCprb_J Is Nothing Then
                    _RecBruta_ApCprb_J = TearOff.RecBruta_ApCprb
                End If
                Return _RecBruta_ApCprb_J
            End Get
        End Property

        Public ReadOnly Property [RecDesonerada_ApCprb]() As JoinCondition
            Get
                If _RecDesonerada_ApCprb_J Is Nothing Then
                    _RecDesonerada_ApCprb_J = TearOff.RecDesonerada_ApCprb
                End If
                Return _RecDesonerada_ApCprb_J
            End Get
        End Property

        Public ReadOnly Property [RecNDesonerada_ApCprb]() As JoinCondition
            Get
                If _RecNDesonerada_ApCprb_J Is Nothing Then
                    _RecNDesonerada_ApCprb_J = TearOff.RecNDesonerada_ApCprb
                End If
                Return _RecNDesonerada_ApCprb_J
            End Get
        End Property

        Public ReadOnly Property [Exclucao_ApCprb]() As JoinCondition
            Get
                If _Exclucao_ApCprb_J Is Nothing Then
                    _Exclucao_ApCprb_J = TearOff.Exclucao_ApCprb
                End If
                Return _Exclucao_ApCprb_J
            End Get
        End Property

        Public ReadOnly Property [BaseCalculo_ApCprb]() As JoinCondition
            Get
                If _BaseCalculo_ApCprb_J Is Nothing Then
                    _BaseCalculo_ApCprb_J = TearOff.BaseCalculo_ApCprb
                End If
                Return _BaseCalculo_ApCprb_J
            End Get
        End Property

        Public ReadOnly Property [ValorCPRB_ApCprb]() As JoinCondition
            Get
                If _ValorCPRB_ApCprb_J Is Nothing Then
                    _ValorCPRB_ApCprb_J = TearOff.ValorCPRB_ApCprb
                End If
                Return _ValorCPRB_ApCprb_J
            End Get
        End Property

        Public ReadOnly Property [IndSubstPatr_ApCprb]() As JoinCondition
            Get
                If _IndSubstPatr_ApCprb_J Is Nothing Then
                    _IndSubstPatr_ApCprb_J = TearOff.IndSubstPatr_ApCprb
                End If
                Return _IndSubstPatr_ApCprb_J
            End Get
        End Property

        Public ReadOnly Property [PerRedContrib_ApCprb]() As JoinCondition
            Get
                If _PerRedContrib_ApCprb_J Is Nothing Then
                    _PerRedContrib_ApCprb_J = TearOff.PerRedContrib_ApCprb
                End If
                Return _PerRedContrib_ApCprb_J
            End Get
        End Property

        Public ReadOnly Property [FatorPeriodo_ApCprb]() As JoinCondition
            Get
                If _FatorPeriodo_ApCprb_J Is Nothing Then
                    _FatorPeriodo_ApCprb_J = TearOff.FatorPeriodo_ApCprb
                End If
                Return _FatorPeriodo_ApCprb_J
            End Get
        End Property

        Public ReadOnly Property [DtCadastro_ApCprb]() As JoinCondition
            Get
                If _DtCadastro_ApCprb_J Is Nothing Then
                    _DtCadastro_ApCprb_J = TearOff.DtCadastro_ApCprb
                End If
                Return _DtCadastro_ApCprb_J
            End Get
        End Property

        Public ReadOnly Property [UsrCad_ApCprb]() As JoinCondition
            Get
                If _UsrCad_ApCprb_J Is Nothing Then
                    _UsrCad_ApCprb_J = TearOff.UsrCad_ApCprb
                End If
                Return _UsrCad_ApCprb_J
            End Get
        End Property

        Public ReadOnly Property [DtAlteracao_ApCprb]() As JoinCondition
            Get
                If _DtAlteracao_ApCprb_J Is Nothing Then
                    _DtAlteracao_ApCprb_J = TearOff.DtAlteracao_ApCprb
                End If
                Return _DtAlteracao_ApCprb_J
            End Get
        End Property

        Public ReadOnly Property [UsrAlt_ApCprb]() As JoinCondition
            Get
                If _UsrAlt_ApCprb_J Is Nothing Then
                    _UsrAlt_ApCprb_J = TearOff.UsrAlt_ApCprb
                End If
                Return _UsrAlt_ApCprb_J
            End Get
        End Property

        Public ReadOnly Property [Adicao_ApCprb]() As JoinCondition
            Get
                If _Adicao_ApCprb_J Is Nothing Then
                    _Adicao_ApCprb_J = TearOff.Adicao_ApCprb
                End If
                Return _Adicao_ApCprb_J
            End Get
        End Property

        Public ReadOnly Property [PerRedContribAutomatico_ApCprb]() As JoinCondition
            Get
                If _PerRedContribAutomatico_ApCprb_J Is Nothing Then
                    _PerRedContribAutomatico_ApCprb_J = TearOff.PerRedContribAutomatico_ApCprb
                End If
                Return _PerRedContribAutomatico_ApCprb_J
            End Get
        End Property


        ''' <summary>
        ''' Nothing until the Num_ApCprb property is first read on this wrapper.
        ''' </summary>
        Private _Num_ApCprb_J As JoinCondition = Nothing

        Private _CodEmp_ApCprb_J As JoinCondition = Nothing

        Private _TipoApur_ApCprb_J As JoinCondition = Nothing

        Private _MesApuracao_ApCprb_J As JoinCondition = Nothing

        Private _RecBruta_ApCprb_J As JoinCondition = Nothing

        Private _RecDesonerada_ApCprb_J As JoinCondition = Nothing

        Private _RecNDesonerada_ApCprb_J As JoinCondition = Nothing

        Private _Exclucao_ApCprb_J As JoinCondition = Nothing

        Private _BaseCalculo_ApCprb_J As JoinCondition = Nothing

        Private _ValorCPRB_ApCprb_J As JoinCondition = Nothing

        Private _IndSubstPatr_ApCprb_J As JoinCondition = Nothing

        Private _PerRedContrib_ApCprb_J As JoinCondition = Nothing

        Private _FatorPeriodo_ApCprb_J As JoinCondition = Nothing

        Private _DtCadastro_ApCprb_J As JoinCondition = Nothing

        Private _UsrCad_ApCprb_J As JoinCondition = Nothing

        Private _DtAlteracao_ApCprb_J As JoinCondition = Nothing

        Private _UsrAlt_ApCprb_J As JoinCondition = Nothing

        Private _Adicao_ApCprb_J As JoinCondition = Nothing

        Private _PerRedContribAutomatico_ApCprb_J As JoinCondition = Nothing

        ''' <summary>
        ''' Set once in the constructor and shared with the tear-off, so both work on the same
        ''' conditions.
        ''' </summary>
        Private _joinparameter As JoinParameter


        ''' <summary>
        ''' Nothing until TearOff is first read, and not reset by ClearJoinConditions.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

        <ComVisible(False)> _
        Public Class TearOffJoinParameter


            ''' <summary>
            ''' Holds the JoinParameter itself rather than the wrapper, so any wrapper around the
            ''' same parameter finds the same conditions.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Looks up the bare column name before creating anything. Repeated access, and
            ''' AddJoinCondition(Nothing, Parameters.Num_ApCprb), therefore share one condition. A
            ''' new condition is tied to table "ApuracaoCPRB".
            ''' </summary>
            Public ReadOnly Property [Num_ApCprb]() As JoinCondition
                Get

                    ' The lookup uses the bare column constant, so a condition added by
                    ' AddJoinCondition with a source clause, keyed "[alias].[col]", is not found
                    ' here.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_ApCprb) Then
                        Return _clause.JoinConditions(ColumnNames.Num_ApCprb)
                    Else
                        ' The new condition gets the column constant, a new key Parameter, an
                        ' empty string, Equal, False, Nothing and the table name.
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Num_ApCprb, Parameters.Num_ApCprb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRB")
                        ' Stored under the column name, so the next read takes the ContainsKey
                        ' branch and returns this object.
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property [CodEmp_ApCprb]() As JoinCondition
                Get

                    ' Same lookup-before-create pattern. Repeated reads return one shared
                    ' CodEmp_ApCprb condition.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodEmp_ApCprb) Then
                        Return _clause.JoinConditions(ColumnNames.CodEmp_ApCprb)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.CodEmp_ApCprb, Parameters.CodEmp_ApCprb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRB")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property [TipoApur_ApCprb]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoApur_ApCprb) Then
                        Return _clause.JoinConditions(ColumnNames.TipoApur_ApCprb)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.TipoApur_ApCprb, Parameters.TipoApur_ApCprb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRB")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property [MesApuracao_ApCprb]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.MesApuracao_ApCprb) Then
                        Return _clause.JoinConditions(ColumnNames.MesApuracao_ApCprb)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.MesApuracao_ApCprb, Parameters.MesApuracao_ApCprb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRB")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property [RecBruta_ApCprb]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.RecBruta_ApCprb) Then
                        Return _clause.JoinConditions(ColumnNames.RecBruta_ApCprb)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.RecBruta_ApCprb, Parameters.RecBruta_ApCprb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRB")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property [RecDesonerada_ApCprb]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.RecDesonerada_ApCprb) Then
                        Return _clause.JoinConditions(ColumnNames.RecDesonerada_ApCprb)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.RecDesonerada_ApCprb, Parameters.RecDesonerada_ApCprb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRB")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property [RecNDesonerada_ApCprb]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.RecNDesonerada_ApCprb) Then
                        Return _clause.JoinConditions(ColumnNames.RecNDesonerada_ApCprb)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.RecNDesonerada_ApCprb, Parameters.RecNDesonerada_ApCprb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRB")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property [Exclucao_ApCprb]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Exclucao_ApCprb) Then
                        Return _clause.JoinConditions(ColumnNames.Exclucao_ApCprb)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Exclucao_ApCprb, Parameters.Exclucao_ApCprb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRB")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property [BaseCalculo_ApCprb]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.BaseCalculo_ApCprb) Then
                        Return _clause.JoinConditions(ColumnNames.BaseCalculo_ApCprb)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.BaseCalculo_ApCprb, Parameters.BaseCalculo_ApCprb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRB")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property [ValorCPRB_ApCprb]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorCPRB_ApCprb) Then
                        Return _clause.JoinConditions(ColumnNames.ValorCPRB_ApCprb)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.ValorCPRB_ApCprb, Parameters.ValorCPRB_ApCprb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRB")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property [IndSubstPatr_ApCprb]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.IndSubstPatr_ApCprb) Then
                        Return _clause.JoinConditions(ColumnNames.IndSubstPatr_ApCprb)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.IndSubstPatr_ApCprb, Parameters.IndSubstPatr_ApCprb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRB")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property [PerRedContrib_ApCprb]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.PerRedContrib_ApCprb) Then
                        Return _clause.JoinConditions(ColumnNames.PerRedContrib_ApCprb)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.PerRedContrib_ApCprb, Parameters.PerRedContrib_ApCprb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRB")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property [FatorPeriodo_ApCprb]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.FatorPeriodo_ApCprb) Then
                        Return _clause.JoinConditions(ColumnNames.FatorPeriodo_ApCprb)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.FatorPeriodo_ApCprb, Parameters.FatorPeriodo_ApCprb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRB")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property [DtCadastro_ApCprb]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DtCadastro_ApCprb) Then
                        Return _clause.JoinConditions(ColumnNames.DtCadastro_ApCprb)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.DtCadastro_ApCprb, Parameters.DtCadastro_ApCprb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRB")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property [UsrCad_ApCprb]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ApCprb) Then
                        Return _clause.JoinConditions(ColumnNames.UsrCad_ApCprb)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_ApCprb, Parameters.UsrCad_ApCprb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRB")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property [DtAlteracao_ApCprb]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DtAlteracao_ApCprb) Then
                        Return _clause.JoinConditions(ColumnNames.DtAlteracao_ApCprb)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.DtAlteracao_ApCprb, Parameters.DtAlteracao_ApCprb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRB")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property [UsrAlt_ApCprb]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_ApCprb) Then
                        Return _clause.JoinConditions(ColumnNames.UsrAlt_ApCprb)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrAlt_ApCprb, Parameters.UsrAlt_ApCprb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRB")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property [Adicao_ApCprb]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Adicao_ApCprb) Then
                        Return _clause.JoinConditions(ColumnNames.Adicao_ApCprb)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Adicao_ApCprb, Parameters.Adicao_ApCprb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRB")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property [PerRedContribAutomatico_ApCprb]() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.PerRedContribAutomatico_ApCprb) Then
                        Return _clause.JoinConditions(ColumnNames.PerRedContribAutomatico_ApCprb)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.PerRedContribAutomatico_ApCprb, Parameters.PerRedContribAutomatico_ApCprb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRB")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            ''' <summary>
            ''' The shared JoinParameter whose JoinConditions dictionary is read and written by
            ''' every property here.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

    End Class
#End Region

#Region "JoinsProxy"
    ''' <summary>
    ''' List of join parameters keyed by alias. It is registered with the entity's Query by the
    ''' Joins property.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' An unknown alias returns Nothing rather than throwing, so callers must test the result.
        ''' Each call wraps the stored JoinParameter in a new JoinClause. Shadows hides the base
        ''' Item for this proxy type.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Checks the alias first. Example: with only alias "A" registered, Item("B")
                ' returns Nothing without touching the base Item.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper on each call, around the JoinParameter stored under the alias.
                    ' The conditions persist on that parameter, but the wrapper's caches do not.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' Nothing for an unknown alias, so a chained read such as
                    ' Joins("B").CodEmp_ApCprb fails on the Nothing rather than here.
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region

End Class
