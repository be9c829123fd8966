' Exposes the contract row's columns as text, offers lazily built query helpers, and builds the
' ADODB commands that insert, update and delete a row. Each s_ property maps an empty string to a
' database NULL and otherwise converts through a typed base-class helper, so text-bound callers
' can round-trip nulls. CreateParameters sets one ordered list of 37 parameters, which the insert
' and update commands share. The insert derives its column list and placeholders from that list.
' The delete binds only the two key parameters named by GetPrimaryKeyFields. Item moves the record
' cursor by rewinding and stepping forward, and the validation helpers check required values on a
' ContratosInfo before they are used.
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports System.Data.Common

Partial Public MustInherit Class _Contratos
    Inherits SqlClientEntity

#Region " Class Member Declarations "
#End Region

    ''' <summary>
    ''' Text view of Estagio_Cont. The getter returns an empty string for a NULL column and the
    ''' stored text otherwise. The setter writes NULL for an empty string, so this property never
    ''' stores an empty string.
    ''' </summary>
    Public Overridable Property s_Estagio_Cont() As String
        Get
            ' The null test uses the column name string, while the read below uses both the fields
            ' member and the name, so the two must name the same column.
            If MyBase.IsColumnNull("Estagio_Cont") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Estagio_Cont, "Estagio_Cont"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning either
            ' Nothing or "" clears the column to NULL.
            If String.Empty = value Then
                MyBase.SetColumnNull("Estagio_Cont")
            Else
                ' Assigns through the typed Estagio_Cont property after the base helper converts
                ' the text, so any change tracking on that property still applies.
                Me.Estagio_Cont = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Free-text column: NULL reads back as "", and writing "" stores NULL instead of an empty
    ''' string.
    ''' </summary>
    Public Overridable Property s_Obs_cont() As String
        Get
            If MyBase.IsColumnNull("Obs_cont") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_cont, "Obs_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Obs_cont")
            Else
                Me.Obs_cont = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Status_cont is a byte column exposed as text. The getter formats the byte, for example
    ''' stored 3 reads as "3", and the setter parses the text back through SetByteAsString.
    ''' </summary>
    Public Overridable Property s_Status_cont() As String
        Get
            If MyBase.IsColumnNull("Status_cont") Then
                Return String.Empty
            Else
                ' GetByteAsString formats the raw field value; only the NULL case is handled here,
                ' before the conversion.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_cont, "Status_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Status_cont")
            Else
                ' Any non-empty text is passed to SetByteAsString; this property adds no range
                ' check of its own.
                Me.Status_cont = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column with the same NULL and empty-string mapping as s_Obs_cont.
    ''' </summary>
    Public Overridable Property s_CondPag_cont() As String
        Get
            If MyBase.IsColumnNull("CondPag_cont") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CondPag_cont, "CondPag_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CondPag_cont")
            Else
                Me.CondPag_cont = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EndPag_cont() As String
        Get
            If MyBase.IsColumnNull("EndPag_cont") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.EndPag_cont, "EndPag_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("EndPag_cont")
            Else
                Me.EndPag_cont = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CondEnt_cont() As String
        Get
            If MyBase.IsColumnNull("CondEnt_cont") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CondEnt_cont, "CondEnt_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CondEnt_cont")
            Else
                Me.CondEnt_cont = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed code exposed as text. It follows the same pattern as s_Status_cont, with NULL
    ''' read as "" and "" written as NULL.
    ''' </summary>
    Public Overridable Property s_TipoPgto_cont() As String
        Get
            If MyBase.IsColumnNull("TipoPgto_cont") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoPgto_cont, "TipoPgto_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("TipoPgto_cont")
            Else
                Me.TipoPgto_cont = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoEndPag_cont() As String
        Get
            If MyBase.IsColumnNull("TipoEndPag_cont") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoEndPag_cont, "TipoEndPag_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("TipoEndPag_cont")
            Else
                Me.TipoEndPag_cont = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed column read and written through the byte helpers; "" maps to NULL in both
    ''' directions.
    ''' </summary>
    Public Overridable Property s_Anexos_Cont() As String
        Get
            If MyBase.IsColumnNull("Anexos_Cont") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Cont, "Anexos_Cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Anexos_Cont")
            Else
                Me.Anexos_Cont = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Controle_cont() As String
        Get
            If MyBase.IsColumnNull("Controle_cont") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Controle_cont, "Controle_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Controle_cont")
            Else
                Me.Controle_cont = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoCont_cont() As String
        Get
            If MyBase.IsColumnNull("TipoCont_cont") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoCont_cont, "TipoCont_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("TipoCont_cont")
            Else
                Me.TipoCont_cont = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' EmpPaga_cont holds an Integer shown as text. For example, stored 12 reads as "12", and
    ''' setting "12" converts back through SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_EmpPaga_cont() As String
        Get
            If MyBase.IsColumnNull("EmpPaga_cont") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.EmpPaga_cont, "EmpPaga_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("EmpPaga_cont")
            Else
                Me.EmpPaga_cont = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer-backed column with the same NULL handling as s_EmpPaga_cont.
    ''' </summary>
    Public Overridable Property s_EmpFatura_cont() As String
        Get
            If MyBase.IsColumnNull("EmpFatura_cont") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.EmpFatura_cont, "EmpFatura_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("EmpFatura_cont")
            Else
                Me.EmpFatura_cont = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short (Int16) column. Text written here goes through SetShortAsString, so it must fit the
    ''' Int16 range that the typed property holds.
    ''' </summary>
    Public Overridable Property s_TipoServMat_Cont() As String
        Get
            If MyBase.IsColumnNull("TipoServMat_Cont") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.TipoServMat_Cont, "TipoServMat_Cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("TipoServMat_Cont")
            Else
                Me.TipoServMat_Cont = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column shown as text through the byte helpers, with the usual "" and NULL mapping.
    ''' </summary>
    Public Overridable Property s_CasaDecQtde_Cont() As String
        Get
            If MyBase.IsColumnNull("CasaDecQtde_Cont") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.CasaDecQtde_Cont, "CasaDecQtde_Cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CasaDecQtde_Cont")
            Else
                Me.CasaDecQtde_Cont = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CasaDecPreco_Cont() As String
        Get
            If MyBase.IsColumnNull("CasaDecPreco_Cont") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.CasaDecPreco_Cont, "CasaDecPreco_Cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CasaDecPreco_Cont")
            Else
                Me.CasaDecPreco_Cont = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Free-text column; clearing it with "" stores NULL.
    ''' </summary>
    Public Overridable Property s_MotivoAlter_cont() As String
        Get
            If MyBase.IsColumnNull("MotivoAlter_cont") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.MotivoAlter_cont, "MotivoAlter_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("MotivoAlter_cont")
            Else
                Me.MotivoAlter_cont = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer-backed column shown as text; an empty value clears it to NULL.
    ''' </summary>
    Public Overridable Property s_CarenciaBloqueioPrazo_cont() As String
        Get
            If MyBase.IsColumnNull("CarenciaBloqueioPrazo_cont") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CarenciaBloqueioPrazo_cont, "CarenciaBloqueioPrazo_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CarenciaBloqueioPrazo_cont")
            Else
                Me.CarenciaBloqueioPrazo_cont = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short-backed column, converted with the Short helpers like s_TipoServMat_Cont.
    ''' </summary>
    Public Overridable Property s_Banco_cont() As String
        Get
            If MyBase.IsColumnNull("Banco_cont") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Banco_cont, "Banco_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Banco_cont")
            Else
                Me.Banco_cont = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column, even though Banco_cont beside it is numeric; no numeric conversion happens
    ''' here.
    ''' </summary>
    Public Overridable Property s_Conta_cont() As String
        Get
            If MyBase.IsColumnNull("Conta_cont") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Conta_cont, "Conta_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Conta_cont")
            Else
                Me.Conta_cont = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CategMovFin_cont() As String
        Get
            If MyBase.IsColumnNull("CategMovFin_cont") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CategMovFin_cont, "CategMovFin_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CategMovFin_cont")
            Else
                Me.CategMovFin_cont = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column exposed as text through GetBooleanAsString and SetBooleanAsString. NULL reads
    ''' as "", so a third "unset" state exists alongside the two boolean values.
    ''' </summary>
    Public Overridable Property s_ContratoAtual_cont() As String
        Get
            If MyBase.IsColumnNull("ContratoAtual_cont") Then
                Return String.Empty
            Else
                ' The text form of the boolean comes entirely from the base helper, and callers
                ' that compare strings must use its format.
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ContratoAtual_cont, "ContratoAtual_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ContratoAtual_cont")
            Else
                Me.ContratoAtual_cont = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AdiantParcial_cont() As String
        Get
            If MyBase.IsColumnNull("AdiantParcial_cont") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AdiantParcial_cont, "AdiantParcial_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("AdiantParcial_cont")
            Else
                Me.AdiantParcial_cont = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NaoControlarEstAdiant_cont() As String
        Get
            If MyBase.IsColumnNull("NaoControlarEstAdiant_cont") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.NaoControlarEstAdiant_cont, "NaoControlarEstAdiant_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NaoControlarEstAdiant_cont")
            Else
                Me.NaoControlarEstAdiant_cont = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean-backed flag with the same three-state text mapping as s_ContratoAtual_cont.
    ''' </summary>
    Public Overridable Property s_TipoValorLimiteAdiant_cont() As String
        Get
            If MyBase.IsColumnNull("TipoValorLimiteAdiant_cont") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TipoValorLimiteAdiant_cont, "TipoValorLimiteAdiant_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("TipoValorLimiteAdiant_cont")
            Else
                Me.TipoValorLimiteAdiant_cont = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column shown as text. Formatting and parsing are left to the Double helpers, so the
    ''' text format follows those helpers.
    ''' </summary>
    Public Overridable Property s_ValorLimiteAdiant_cont() As String
        Get
            If MyBase.IsColumnNull("ValorLimiteAdiant_cont") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorLimiteAdiant_cont, "ValorLimiteAdiant_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValorLimiteAdiant_cont")
            Else
                Me.ValorLimiteAdiant_cont = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

#Region "WhereClause"
    ''' <summary>
    ''' Created on first access and cached in _whereClause, bound to this entity. Later calls return
    ''' the same instance, so conditions added through it accumulate on this object.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Lazily creates and caches one AggregateClause for this entity, in the same way as Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
#End Region

#Region "Insert, Update, Delete Commands Generate"
    ''' <summary>
    ''' Builds a positional INSERT from the shared parameter list, so the column order and the
    ''' placeholder order always match the parameter order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As New CommandClass
        Dim paramsName As New StringBuilder
        Dim paramsValue As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The parameters must be appended before the loop, because the column names and the "?"
        ' count are both derived from the collection.
        Me.CreateParameters(cmd)

        For Each param As Parameter In cmd.Parameters
            ' Removes "@" from each parameter name to get the bracketed column name, for example
            ' "@Cod_cont" becomes "[Cod_cont],".
            paramsName.Append("[" & param.Name.Replace("@", "") & "],")
            ' Adds one positional placeholder per parameter. ADODB text commands bind "?" markers
            ' in collection order, so names play no part in binding.
            paramsValue.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters always
        ' appends 37 parameters, so neither builder is empty and the trim length is never
        ' negative.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, paramsName.ToString(0, paramsName.Length - 1), paramsValue.ToString(0, paramsValue.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' The update reuses the full insert parameter list and lets GetSQLUpdate build the statement
    ''' text from that same collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As New CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' The parameters must already be in the collection, because GetSQLUpdate receives
        ' cmd.Parameters as its input.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Builds a DELETE keyed only on the two primary-key parameters.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strSQL As New StringBuilder
        Dim cmd As UAUADODB.Command = New CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Binds Cod_cont before Empresa_cont, the same order as GetPrimaryKeyFields. The insert
        ' and update lists put Empresa_cont first, so the orders differ between these commands.
        cmd.Parameters.Append(Parameters.Cod_cont)
        cmd.Parameters.Append(Parameters.Empresa_cont)
        ' The command text starts with the output of CriaDeclaracaoParametros for the parameters
        ' appended so far, so both key parameters must be appended before this call.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' Appended with &= so that the declaration text from the previous line stays ahead of the
        ' DELETE statement.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Sets the single ordered parameter list for insert and update. Adding, removing or reordering
    ''' an entry changes both commands, and the insert's column order as well.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Empresa_cont)
        cmd.Parameters.Append(Parameters.Cod_cont)
        cmd.Parameters.Append(Parameters.Obra_cont)
        cmd.Parameters.Append(Parameters.CodPes_cont)
        cmd.Parameters.Append(Parameters.Objeto_cont)
        cmd.Parameters.Append(Parameters.DtCriacao_cont)
        cmd.Parameters.Append(Parameters.DtInicio_cont)
        cmd.Parameters.Append(Parameters.DtFim_cont)
        cmd.Parameters.Append(Parameters.Quem_cont)
        cmd.Parameters.Append(Parameters.Situacao_cont)
        cmd.Parameters.Append(Parameters.Tipo_Cont)
        cmd.Parameters.Append(Parameters.Estagio_Cont)
        cmd.Parameters.Append(Parameters.Obs_cont)
        cmd.Parameters.Append(Parameters.Status_cont)
        cmd.Parameters.Append(Parameters.CondPag_cont)
        cmd.Parameters.Append(Parameters.EndPag_cont)
        cmd.Parameters.Append(Parameters.CondEnt_cont)
        cmd.Parameters.Append(Parameters.TipoPgto_cont)
        cmd.Parameters.Append(Parameters.TipoEndPag_cont)
        cmd.Parameters.Append(Parameters.Anexos_Cont)
        cmd.Parameters.Append(Parameters.Controle_cont)
        cmd.Parameters.Append(Parameters.TipoCont_cont)
        cmd.Parameters.Append(Parameters.EmpPaga_cont)
        cmd.Parameters.Append(Parameters.EmpFatura_cont)
        cmd.Parameters.Append(Parameters.TipoServMat_Cont)
        cmd.Parameters.Append(Parameters.CasaDecQtde_Cont)
        cmd.Parameters.Append(Parameters.CasaDecPreco_Cont)
        cmd.Parameters.Append(Parameters.MotivoAlter_cont)
        cmd.Parameters.Append(Parameters.CarenciaBloqueioPrazo_cont)
        cmd.Parameters.Append(Parameters.Banco_cont)
        cmd.Parameters.Append(Parameters.Conta_cont)
        cmd.Parameters.Append(Parameters.CategMovFin_cont)
        cmd.Parameters.Append(Parameters.ContratoAtual_cont)
        cmd.Parameters.Append(Parameters.AdiantParcial_cont)
        cmd.Parameters.Append(Parameters.NaoControlarEstAdiant_cont)
        cmd.Parameters.Append(Parameters.TipoValorLimiteAdiant_cont)
        cmd.Parameters.Append(Parameters.ValorLimiteAdiant_cont)

    End Sub
#End Region

    ''' <summary>
    ''' Returns the key column names in the order Cod_cont, then Empresa_cont, matching the
    ''' parameter order in GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Cod_cont", "Empresa_cont"}
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and then calling MoveNext. With no
    ''' rows, every branch ends after a single Rewind, because the loop from 0 to -2 does not run.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An index at or beyond RowCount calls MoveNext RowCount - 1 times. For example,
        ' with RowCount 3, Index 5 makes two moves.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' Stops on the last row. With RowCount 3, the loop runs for i = 0 and 1, which leaves
            ' the cursor on the third row.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero or a negative index both leave the cursor on the first row.
            Me.Rewind()
        Else
            ' Moves Index times from the first row. For example, Index 2 with RowCount 5 makes two
            ' moves and lands on the third row.
            Me.Rewind()
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

#Region "JoinsProxy"
    ''' <summary>
    ''' On first access, creates the proxy and registers it with Query.SetJoins once. Later calls
    ''' return the same proxy without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#End Region

#Region "Validação"

    ''' <summary>
    ''' Runs the not-null checks. Any exception is rethrown with Throw, which keeps the original
    ''' stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objContratosInfo As ContratosInfo)
        Try
            ValidaDadosNotNull(objContratosInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Cod_cont As Integer, ByVal Empresa_cont As Int16)
    End Sub

    ''' <summary>
    ''' Collects the name of each missing required value into a comma-separated list and throws once
    ''' for all of them. Here the only field checked is Obra_cont, so the message text would be
    ''' "Obra_cont,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objContratosInfo As ContratosInfo)
        Dim strError As String = ""
        Try
            ' Obra_cont is compared with Nothing, so this check applies only while it is a
            ' reference-typed or nullable member of ContratosInfo.
            If objContratosInfo.Obra_cont Is Nothing Then
                strError += "Obra_cont,"
            End If
            If strError <> "" Then
                ' Thrown with an empty first argument and the list of field names as the second.
                Throw New ExceptionValoresInvalidos("", strError)
            End If

        Catch ex As Exception
            ' Rethrows unchanged, so callers receive the ExceptionValoresInvalidos itself and not
            ' a wrapper.
            Throw
        End Try
    End Sub

#End Region

End Class
