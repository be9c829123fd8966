' Maps one row source to an entity with a string-typed view of its columns and the ADO commands
' that save it. Each s_ property turns a null column into an empty string and an empty string back
' into a null, so string-only callers can read and write typed fields. The insert, update and
' delete builders all draw on CreateParameters, whose fixed parameter order decides how the
' positional "?" markers bind. Num_pfh is the key and identity column: insert leaves it out of the
' column list and reads it back through an output parameter. Item moves the record cursor, Joins
' lazily attaches a join proxy to the query, and the validation routines gather every missing
' required field into one exception.
Imports Talledex.UAU.DAL
Imports System.Text


Partial Public MustInherit Class _PendenciaFinanceiraHCM
    Inherits SqlClientEntity

#Region " Fields and WhereClause, AggregateClause, TearOff, JoinsProxy "

    'WhereClause

    'Relations


    Public ReadOnly Property Where() As WhereClause
        Get
            ' Built on first read and then reused, so every caller of Where works on the same
            ' clause object tied to this entity rather than a fresh one each time.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property


    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Same lazy, create-once rule as Where: later reads return the instance made here.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
#End Region

#Region "String Properties"

    ''' <summary>
    ''' Every s_ property follows this pattern. The getter returns an empty string for a null
    ''' column, or else converts the typed field value to text. The setter does the reverse and
    ''' writes through the typed property, so the typed setter stays the single write path.
    ''' </summary>
    Public Overridable Property s_FilSap_pfh() As String
        Get
            If MyBase.IsColumnNull("FilSap_pfh") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.FilSap_pfh, "FilSap_pfh"))
            End If
        End Get
        Set(ByVal value As String)
            ' VB's = treats Nothing as equal to an empty string, so assigning either Nothing or ""
            ' clears the column to null instead of trying to parse it.
            If String.Empty = value Then
                MyBase.SetColumnNull("FilSap_pfh")
            Else
                ' Non-empty text is converted by SetIntegerAsString and then assigned through the
                ' typed FilSap_pfh property. Whatever that helper does with text that is not a
                ' whole number decides the outcome here.
                Me.FilSap_pfh = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_GruCon_pfh() As String
        Get
            If MyBase.IsColumnNull("GruCon_pfh") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.GruCon_pfh, "GruCon_pfh"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("GruCon_pfh")
            Else
                Me.GruCon_pfh = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodRec_pfh() As String
        Get
            If MyBase.IsColumnNull("CodRec_pfh") Then
                Return String.Empty
            Else
                ' CodRec_pfh is read through the Short helper, unlike the Integer-based
                ' FilSap_pfh, so the text form follows that column's narrower type.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.CodRec_pfh, "CodRec_pfh"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CodRec_pfh")
            Else
                Me.CodRec_pfh = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_TitTer_pfh() As String
        Get
            If MyBase.IsColumnNull("TitTer_pfh") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.TitTer_pfh, "TitTer_pfh"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("TitTer_pfh")
            Else
                Me.TitTer_pfh = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodUsu_pfh() As String
        Get
            If MyBase.IsColumnNull("CodUsu_pfh") Then
                Return String.Empty
            Else
                ' CodUsu_pfh is the only column in this group read and written through the Long
                ' helpers.
                Return MyBase.GetLongAsString(MyBase.GetField(fields.CodUsu_pfh, "CodUsu_pfh"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CodUsu_pfh")
            Else
                Me.CodUsu_pfh = MyBase.SetLongAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodBan_pfh() As String
        Get
            If MyBase.IsColumnNull("CodBan_pfh") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.CodBan_pfh, "CodBan_pfh"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CodBan_pfh")
            Else
                Me.CodBan_pfh = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodAge_pfh() As String
        Get
            If MyBase.IsColumnNull("CodAge_pfh") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodAge_pfh, "CodAge_pfh"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CodAge_pfh")
            Else
                Me.CodAge_pfh = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumTit_pfh() As String
        Get
            If MyBase.IsColumnNull("NumTit_pfh") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.NumTit_pfh, "NumTit_pfh"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumTit_pfh")
            Else
                Me.NumTit_pfh = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_IdProc_pfh() As String
        Get
            If MyBase.IsColumnNull("IdProc_pfh") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.IdProc_pfh, "IdProc_pfh"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("IdProc_pfh")
            Else
                Me.IdProc_pfh = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipOpe_pfh() As String
        Get
            If MyBase.IsColumnNull("TipOpe_pfh") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.TipOpe_pfh, "TipOpe_pfh"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("TipOpe_pfh")
            Else
                Me.TipOpe_pfh = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_pfh() As String
        Get
            If MyBase.IsColumnNull("UsrCad_pfh") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_pfh, "UsrCad_pfh"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("UsrCad_pfh")
            Else
                Me.UsrCad_pfh = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtCad_pfh() As String
        Get
            If MyBase.IsColumnNull("DtCad_pfh") Then
                Return String.Empty
            Else
                ' DtCad_pfh goes through the DateTime helpers, so the text format on both get and
                ' set is whatever GetDateTimeAsString and SetDateTimeAsString use.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtCad_pfh, "DtCad_pfh"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("DtCad_pfh")
            Else
                Me.DtCad_pfh = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_pfh() As String
        Get
            If MyBase.IsColumnNull("Status_pfh") Then
                Return String.Empty
            Else
                ' Status_pfh, Anexos_pfh and StatusTituloHCM_pfh use the Byte helpers, so their
                ' text values are limited to that type's range when converted back.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_pfh, "Status_pfh"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Status_pfh")
            Else
                Me.Status_pfh = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_LogErros_pfh() As String
        Get
            If MyBase.IsColumnNull("LogErros_pfh") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.LogErros_pfh, "LogErros_pfh"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("LogErros_pfh")
            Else
                Me.LogErros_pfh = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_pfh() As String
        Get
            If MyBase.IsColumnNull("Anexos_pfh") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_pfh, "Anexos_pfh"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Anexos_pfh")
            Else
                Me.Anexos_pfh = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_pfh() As String
        Get
            If MyBase.IsColumnNull("Empresa_pfh") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_pfh, "Empresa_pfh"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Empresa_pfh")
            Else
                Me.Empresa_pfh = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_FilialHCM_pfh() As String
        Get
            If MyBase.IsColumnNull("FilialHCM_pfh") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.FilialHCM_pfh, "FilialHCM_pfh"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("FilialHCM_pfh")
            Else
                Me.FilialHCM_pfh = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_StatusTituloHCM_pfh() As String
        Get
            If MyBase.IsColumnNull("StatusTituloHCM_pfh") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.StatusTituloHCM_pfh, "StatusTituloHCM_pfh"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("StatusTituloHCM_pfh")
            Else
                Me.StatusTituloHCM_pfh = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "CreateSQLInsert"

    ''' <summary>
    ''' Builds a parameterised INSERT that leaves out the identity column and returns the generated
    ''' key through an output parameter in the same command.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim sqlSB1 As StringBuilder = New StringBuilder
        Dim sqlSB2 As StringBuilder = New StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Appends all 53 column parameters with Num_pfh last; the column list, the VALUES markers
        ' and the trailing SELECT below all depend on that order.
        CreateParameters(cmd)

        For Each objADODBParameter As UAUADODB.Parameter In cmd.Parameters

            ' Num_pfh is generated by the database, so it gets neither a column name nor a VALUES
            ' marker. Its parameter stays in the collection only to receive SCOPE_IDENTITY.
            If objADODBParameter.Name <> _PendenciaFinanceiraHCM.Parameters.Num_pfh.Name Then
                sqlSB1.Append("[")
                ' Removing "@" turns a parameter name into its column name. For example, a
                ' parameter named @CodBan_pfh adds "[CodBan_pfh]," to the column list.
                sqlSB1.Append(objADODBParameter.Name.Replace("@", ""))
                sqlSB1.Append("],")
                ' One positional marker per included column. ADO binds "?" markers by the order of
                ' the parameters, not by name.
                sqlSB2.Append("?,")
            End If

        Next

        '==========================================================
        ' Adiciona Parametro para Autogenerated.Key						
        Dim objADODBParameterScopeIdentity As UAUADODB.Parameter = New UAUADODB.ParameterClass
        ' Marking the key parameter as output lets the value assigned by the trailing SELECT come
        ' back into the parameter after the command runs.
        cmd.Parameters(_PendenciaFinanceiraHCM.Parameters.Num_pfh.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput


        ' ToString(0, Length - 1) drops each list's trailing comma. With 53 parameters, 52 columns
        ' and 52 markers fill the INSERT, and the 53rd "?" after SELECT binds to Num_pfh only
        ' because CreateParameters appends it last.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
            New Object() {Me.QuerySource, sqlSB1.ToString(0, sqlSB1.Length - 1), sqlSB2.ToString(0, sqlSB2.Length - 1), "?"})

        Return cmd

    End Function
#End Region

#Region "CreateSQLUpdate"

    ''' <summary>
    ''' Update reuses the same ordered parameter set as insert. The base class turns that collection
    ''' into the statement text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' The base class derives the UPDATE text from cmd.Parameters, so any column added in
        ' CreateParameters is picked up here without further change.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function
#End Region

#Region "CreateSQLDelete"

    ''' <summary>
    ''' Delete needs only the key, so it appends Num_pfh alone instead of calling CreateParameters.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sqlSB As StringBuilder = New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.Num_pfh)

        ' The declaration text produced for the parameter collection comes first. The DELETE is
        ' then appended with &=, so both run as one batch in that order.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The WHERE condition comes from the base class's primary-key builder; GetPrimaryKeyFields
        ' names Num_pfh as the only key column.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

#End Region

#Region "CreateParameters"
    ''' <summary>
    ''' The order here is the contract for positional binding in GetInsertCommand. A new column's
    ''' parameter must be appended before Num_pfh, which has to stay the final entry.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.NumIefh_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.EmpresaHCM_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.DhiPen_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.TipTit_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.CodFor_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.TipTis_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.CodCif_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.CodTrs_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.SerNfi_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.VncTit_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.ValTit_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.TipCol_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.NumCad_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.CodCal_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.TipCal_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.IniPer_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.IniFer_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.DatDem_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.CodDep_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.CodSin_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.RatGps_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.ObsTit_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.StsOpr_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.TipAgr_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.CodRed_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.CtaFin_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.CodNtg_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.CodCcu_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.CodRat_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.OriGps_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.CodOem_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.DatEnt_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.DatEmi_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.ModPag_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.FilSap_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.GruCon_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.CodRec_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.TitTer_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.CodUsu_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.CodBan_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.CodAge_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.NumTit_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.IdProc_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.TipOpe_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.UsrCad_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.DtCad_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.Status_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.LogErros_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.Anexos_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.Empresa_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.FilialHCM_pfh)

        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.StatusTituloHCM_pfh)

        ' Must remain the last parameter so it lines up with the single "?" in the INSERT's
        ' trailing SELECT.
        cmd.Parameters.Append(_PendenciaFinanceiraHCM.Parameters.Num_pfh)

    End Sub
#End Region

#Region "GetPrimaryKeyFields"
    ''' <summary>
    ''' A single-column key; the same column is also reported as the identity field below.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_pfh"}
    End Function
#End Region

#Region "GetIdentityField"
    Protected Overrides Function GetIdentityField() As String
        Return "Num_pfh"
    End Function
#End Region

#Region "Mover Registros"
    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward. Indexes past the end
    ''' clamp to the last row, and zero or negative indexes land on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim I As Integer

        ' An index at or past RowCount steps RowCount - 1 times, which ends on the last row.
        ' With RowCount 0 any non-negative index lands here, and the loop does not run.
        If (Index >= MyBase.RowCount) Then
            Rewind()
            For I = 0 To (MyBase.RowCount - 2)
                MoveNext()
            Next
        ElseIf Index <= 0 Then
            Rewind()
        Else
            Rewind()
            ' Runs Index times. For example, Index 3 with RowCount 10 rewinds to row 0 and calls
            ' MoveNext three times to reach row 3.
            For I = 0 To (Index - 1)
                MoveNext()
            Next
        End If
    End Sub
#End Region

#Region "JoinsProxy"
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' Only the first read creates the proxy and registers it with the query through
            ' SetJoins, so joins added later through this property go to the proxy the query
            ' already holds.
            If (Me._joins Is Nothing) Then
                Me._joins = New JoinsProxy
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property
#End Region

#Region "Valida dados"

    ''' <summary>
    ''' Runs the required-field check. The bare Throw passes on the original exception with its
    ''' stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPendenciaFinanceiraHCMInfo As PendenciaFinanceiraHCMInfo)

        Try
            ValidaDadosNotNull(objPendenciaFinanceiraHCMInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Num_pfh As System.Int32)

    End Sub
#End Region

#Region "Valida Nullable x Not Null"

    ''' <summary>
    ''' Gathers every missing required field before throwing, so one exception reports all of them
    ''' rather than only the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPendenciaFinanceiraHCMInfo As PendenciaFinanceiraHCMInfo)
        Dim cmpLst As String = ""
        Try
            If objPendenciaFinanceiraHCMInfo.TipTit_pfh Is Nothing Then cmpLst += "TipTit_pfh,"
            If objPendenciaFinanceiraHCMInfo.TipTis_pfh Is Nothing Then cmpLst += "TipTis_pfh,"
            If objPendenciaFinanceiraHCMInfo.UsrCad_pfh Is Nothing Then cmpLst += "UsrCad_pfh,"
            If objPendenciaFinanceiraHCMInfo.DtCad_pfh = "#12:00:00 AM#" Then cmpLst += "DtCad_pfh,"
            ' The list keeps a trailing comma. For example, with TipTit_pfh and UsrCad_pfh both
            ' Nothing, the exception receives "TipTit_pfh,UsrCad_pfh,".
            If cmpLst <> "" Then Throw New ExceptionValoresInvalidos("", cmpLst)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
