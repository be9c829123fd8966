' Backs one table through a partial entity class. It lazily creates query helpers (Where,
' Aggregate, Joins), offers string-typed accessors for a group of columns, and builds the ADO
' commands that insert, update and delete a row. Insert and update share CreateParameters, which
' appends every column parameter in a fixed order. Insert derives its column list and "?"
' placeholders from those same parameters, so the two lists match by construction. Delete uses
' just the two key parameters plus the base class's primary-key WHERE text. Item repositions the
' base cursor by rewinding and stepping forward, and the validation helpers collect unset required
' dates into one exception.
Imports Microsoft.VisualBasic
Imports Talledex.UAU.DAL.DAO
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL
Imports System.Text


Partial Public MustInherit Class _Boleto
    Inherits SqlClientEntity

    ''' <summary>
    ''' Created on first read and then reused, so conditions added through separate reads of Where
    ''' all land on the same WhereClause instance.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Same lazy, single-instance pattern as Where, so aggregate settings made across several reads
    ''' accumulate on one object.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Each s_ property maps a null column to String.Empty and back. The getter returns
    ''' String.Empty for a null column, and the setter stores null for String.Empty, so an empty
    ''' string can never be saved as a real value. Other text is parsed by the Set...AsString helper
    ''' for the column's type and assigned through the typed property; here that type is short.
    ''' </summary>
    Public Overridable Property s_EmpresaPcb_bol As [String]
        Get
            If IsColumnNull("EmpresaPcb_bol") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.EmpresaPcb_bol, "EmpresaPcb_bol"))
            End If
        End Get
        Set(ByVal Value As [String])
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also sets the column to null instead of reaching the conversion helper.
            If String.Empty = Value Then
                SetColumnNull("EmpresaPcb_bol")
            Else
                Me.EmpresaPcb_bol = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Read and written through the integer converters, so text that does not parse as an integer
    ''' fails in SetIntegerAsString rather than being stored.
    ''' </summary>
    Public Overridable Property s_NumPcb_bol As [String]
        Get
            If IsColumnNull("NumPcb_bol") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumPcb_bol, "NumPcb_bol"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("NumPcb_bol")
            Else
                Me.NumPcb_bol = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Origem_bol As [String]
        Get
            If IsColumnNull("Origem_bol") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.Origem_bol, "Origem_bol"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("Origem_bol")
            Else
                Me.Origem_bol = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Agencia_bol As [String]
        Get
            If IsColumnNull("Agencia_bol") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Agencia_bol, "Agencia_bol"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("Agencia_bol")
            Else
                Me.Agencia_bol = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Convenio_bol As [String]
        Get
            If IsColumnNull("Convenio_bol") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Convenio_bol, "Convenio_bol"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("Convenio_bol")
            Else
                Me.Convenio_bol = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the byte converters, so only text holding a byte-sized number survives the setter.
    ''' </summary>
    Public Overridable Property s_TipoInsc_bol As [String]
        Get
            If IsColumnNull("TipoInsc_bol") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.TipoInsc_bol, "TipoInsc_bol"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("TipoInsc_bol")
            Else
                Me.TipoInsc_bol = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CGC_bol As [String]
        Get
            If IsColumnNull("CGC_bol") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CGC_bol, "CGC_bol"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("CGC_bol")
            Else
                Me.CGC_bol = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Goes through the boolean converters, so the text form is whatever GetBooleanAsString
    ''' produces and SetBooleanAsString accepts.
    ''' </summary>
    Public Overridable Property s_RegistroOnLine_Bol As [String]
        Get
            If IsColumnNull("RegistroOnLine_Bol") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(fields.RegistroOnLine_Bol, "RegistroOnLine_Bol"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("RegistroOnLine_Bol")
            Else
                Me.RegistroOnLine_Bol = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_OrigemBoleto_bol As [String]
        Get
            If IsColumnNull("OrigemBoleto_bol") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.OrigemBoleto_bol, "OrigemBoleto_bol"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("OrigemBoleto_bol")
            Else
                Me.OrigemBoleto_bol = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the long converters, the same as IdUnicoIntermediario_bol and IdUnicoCancelamento_bol
    ''' below.
    ''' </summary>
    Public Overridable Property s_Ididc_bol As [String]
        Get
            If IsColumnNull("Ididc_bol") Then
                Return String.Empty
            Else
                Return GetLongAsString(GetField(fields.Ididc_bol, "Ididc_bol"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("Ididc_bol")
            Else
                Me.Ididc_bol = SetLongAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_BoletoBase64_bol As [String]
        Get
            If IsColumnNull("BoletoBase64_bol") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.BoletoBase64_bol, "BoletoBase64_bol"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("BoletoBase64_bol")
            Else
                Me.BoletoBase64_bol = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_IdUnicoIntermediario_bol As [String]
        Get
            If IsColumnNull("IdUnicoIntermediario_bol") Then
                Return String.Empty
            Else
                Return GetLongAsString(GetField(fields.IdUnicoIntermediario_bol, "IdUnicoIntermediario_bol"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("IdUnicoIntermediario_bol")
            Else
                Me.IdUnicoIntermediario_bol = SetLongAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodigoDeBarras_Bol As [String]
        Get
            If IsColumnNull("CodigoDeBarras_Bol") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodigoDeBarras_Bol, "CodigoDeBarras_Bol"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("CodigoDeBarras_Bol")
            Else
                Me.CodigoDeBarras_Bol = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_IdUnicoCancelamento_bol As [String]
        Get
            If IsColumnNull("IdUnicoCancelamento_bol") Then
                Return String.Empty
            Else
                Return GetLongAsString(GetField(fields.IdUnicoCancelamento_bol, "IdUnicoCancelamento_bol"))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                SetColumnNull("IdUnicoCancelamento_bol")
            Else
                Me.IdUnicoCancelamento_bol = SetLongAsString(Value)
            End If
        End Set
    End Property

    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass()
        Dim s As New StringBuilder()
        Dim p As New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Must run before the loop, because the column and placeholder lists are read back from
        ' cmd.Parameters.
        Me.CreateParameters(cmd)

        For Each param As Parameter In cmd.Parameters
            s.Append("[")
            s.Append(param.Name.Replace("@", ""))
            s.Append("],")

            p.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. This is safe only because
        ' CreateParameters always appends parameters, so neither builder is empty. The "?"
        ' placeholders are positional, so values bind in the order CreateParameters appends them.
        cmd.CommandText = [String].Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, s.ToString(0, s.Length - 1), p.ToString(0, p.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same full parameter set as insert. The SET and WHERE text comes from the base
    ''' GetSQLUpdate, built from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the two key parameters are appended, since a delete needs nothing beyond the row's
    ''' identity.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sb As New StringBuilder()

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.SeuNum_Bol)
        cmd.Parameters.Append(Parameters.Banco_Bol)

        ' The command text starts with whatever CriaDeclaracaoParametros builds from the
        ' parameters already appended. That is why both parameters are added first and the DELETE
        ' is concatenated after this text instead of replacing it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Appends every column parameter, key columns first, in one fixed sequence. Insert reads this
    ''' order for both its column list and its placeholders, so a new column added here appears in
    ''' INSERT automatically. Update receives the same collection.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.SeuNum_Bol)
        cmd.Parameters.Append(Parameters.Banco_Bol)
        cmd.Parameters.Append(Parameters.DataEmis_Bol)
        cmd.Parameters.Append(Parameters.DataGera_Bol)
        cmd.Parameters.Append(Parameters.NumArq_Bol)
        cmd.Parameters.Append(Parameters.LocalPgto_Bol)
        cmd.Parameters.Append(Parameters.NumDoc_Bol)
        cmd.Parameters.Append(Parameters.Aceite_Bol)
        cmd.Parameters.Append(Parameters.Especie_Bol)
        cmd.Parameters.Append(Parameters.Carteira_Bol)
        cmd.Parameters.Append(Parameters.EspecieDoc_Bol)
        cmd.Parameters.Append(Parameters.AgCodCed_Bol)
        cmd.Parameters.Append(Parameters.NossoNum_Bol)
        cmd.Parameters.Append(Parameters.ValDesconto_Bol)
        cmd.Parameters.Append(Parameters.ValDeducao_Bol)
        cmd.Parameters.Append(Parameters.ValMoraMulta_Bol)
        cmd.Parameters.Append(Parameters.ValAcrescimo_Bol)
        cmd.Parameters.Append(Parameters.ValCobrado_Bol)
        cmd.Parameters.Append(Parameters.ValDoc_Bol)
        cmd.Parameters.Append(Parameters.Instrucao_Bol)
        cmd.Parameters.Append(Parameters.CampoLivre_Bol)
        cmd.Parameters.Append(Parameters.DataCorrecao_Bol)
        cmd.Parameters.Append(Parameters.UsoBanco_Bol)
        cmd.Parameters.Append(Parameters.ClienteVen_Bol)
        cmd.Parameters.Append(Parameters.DataVenc_bol)
        cmd.Parameters.Append(Parameters.ValDiaAtraso_Bol)
        cmd.Parameters.Append(Parameters.ValMultaAtraso_Bol)
        cmd.Parameters.Append(Parameters.Empresa_bol)
        cmd.Parameters.Append(Parameters.ContaBanco_bol)
        cmd.Parameters.Append(Parameters.BoletoParcial_bol)
        cmd.Parameters.Append(Parameters.InstrucaoImp_bol)
        cmd.Parameters.Append(Parameters.LinhaDigitavel_Bol)
        cmd.Parameters.Append(Parameters.DataAlt_Bol)
        cmd.Parameters.Append(Parameters.CedenteRemessa_bol)
        cmd.Parameters.Append(Parameters.EnviaPorEmail_bol)
        cmd.Parameters.Append(Parameters.DataEnvioPorEmail_bol)
        cmd.Parameters.Append(Parameters.TipoCobranca_bol)
        cmd.Parameters.Append(Parameters.DataReenvioPorEmail_bol)
        cmd.Parameters.Append(Parameters.EmpresaPcb_bol)
        cmd.Parameters.Append(Parameters.NumPcb_bol)
        cmd.Parameters.Append(Parameters.Origem_bol)
        cmd.Parameters.Append(Parameters.Agencia_bol)
        cmd.Parameters.Append(Parameters.Convenio_bol)
        cmd.Parameters.Append(Parameters.TipoInsc_bol)
        cmd.Parameters.Append(Parameters.CGC_bol)
        cmd.Parameters.Append(Parameters.RegistroOnLine_Bol)
        cmd.Parameters.Append(Parameters.OrigemBoleto_bol)
        cmd.Parameters.Append(Parameters.Ididc_bol)
        cmd.Parameters.Append(Parameters.BoletoBase64_bol)
        cmd.Parameters.Append(Parameters.IdUnicoIntermediario_bol)
        cmd.Parameters.Append(Parameters.CodigoDeBarras_Bol)
        cmd.Parameters.Append(Parameters.IdUnicoCancelamento_bol)
    End Sub

    ''' <summary>
    ''' Lists the key as Banco_Bol then SeuNum_Bol. The base class uses this list to identify a row,
    ''' for example for the WHERE text used by delete.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Banco_Bol", "SeuNum_Bol"}
    End Function

    Public Sub Item(ByVal Index As Int32)
        ' An Index at or beyond RowCount takes RowCount - 1 steps. For RowCount 5 and Index 9
        ' that is four MoveNext calls.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' With RowCount 0, any Index of 0 or more enters this branch. The loop runs from 0 to
            ' -2, so it makes no MoveNext calls and leaves the cursor just rewound.
            For I As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            ' Zero or a negative Index just rewinds to the first row.
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                ' Rewinding first makes the step count absolute rather than relative to the
                ' current row. For Index 3 and RowCount 5, this makes three MoveNext calls and
                ' lands on the fourth row.
                MyBase.Rewind()
                For I As Integer = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' The proxy is created and registered with the base Query only on first access, so later reads
    ''' return the same object without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Delegates to the not-null check. The bare Throw rethrows the original exception with its
    ''' stack intact, so callers see ExceptionValoresInvalidos unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objBoletoInfo As BoletoInfo)
        Try
            ValidaDadosNotNull(objBoletoInfo)
        Catch exc As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Banco_Bol As Int16, ByVal SeuNum_Bol As Int64)
        Try

        Catch exc As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Checks three required dates. A field equal to Nothing, meaning its default value for a value
    ''' type, adds its name to a comma-separated list, so all missing fields are reported in one
    ''' exception instead of stopping at the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objBoletoInfo As BoletoInfo)
        Dim sColumns As String

        sColumns = ""

        Try
            If objBoletoInfo.DataEmis_Bol = Nothing Then
                sColumns += "DataEmis_Bol,"
            End If

            If objBoletoInfo.DataGera_Bol = Nothing Then
                sColumns += "DataGera_Bol,"
            End If

            If objBoletoInfo.DataVenc_bol = Nothing Then
                sColumns += "DataVenc_bol,"
            End If

            ' With DataEmis_Bol and DataVenc_bol unset, sColumns is "DataEmis_Bol,DataVenc_bol,",
            ' trailing comma included. That text is passed to ExceptionValoresInvalidos alongside
            ' an empty first argument.
            If sColumns <> "" Then
                Throw New ExceptionValoresInvalidos("", sColumns)
            End If
        Catch exc As Exception
            Throw
        End Try
    End Sub

End Class
