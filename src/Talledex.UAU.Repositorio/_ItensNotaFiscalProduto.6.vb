' Maps item rows of a product invoice table to ADO commands and adds string accessors for seven
' CBS/IBS percent and value columns that turn database nulls into empty strings and back.
' GetInsertCommand and GetUpdateCommand both take their parameter list from CreateParameters, so
' the order of that list sets the INSERT column order. GetDeleteCommand uses only the three key
' parameters, which are the same columns that GetPrimaryKeyFields names. Where, Aggregate and
' Joins are created on first use and cached. Item moves the cursor by rewinding and stepping
' forward, and ValidaDados checks required fields before data is accepted.
Imports System
Imports System.Data
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Imports System.Text


Partial Public MustInherit Class _ItensNotaFiscalProduto
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Aliases para os campos das tabelas "

    ''' <summary>
    ''' The string form of PorcentReducaoIBS_infp. The getter returns an empty string for a null
    ''' column, or else the double formatted by GetDoubleAsString. The setter writes a database null
    ''' for an empty value, or else parses the text through SetDoubleAsString into the typed
    ''' property. VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
    ''' also stores a null. A null column and an empty string therefore round-trip as the same
    ''' thing.
    ''' </summary>
    Public Overridable Property s_PorcentReducaoIBS_infp() As String
        Get
            ' The literal column name must match the field name exactly, because the null check is
            ' looked up by this string and not by the fields enumeration.
            If Me.IsColumnNull("PorcentReducaoIBS_infp") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcentReducaoIBS_infp, "PorcentReducaoIBS_infp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcentReducaoIBS_infp")
            Else
                Me.PorcentReducaoIBS_infp = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null and empty-string mapping as s_PorcentReducaoIBS_infp, applied to the
    ''' PorcCBSReg_infp column.
    ''' </summary>
    Public Overridable Property s_PorcCBSReg_infp() As String
        Get
            If Me.IsColumnNull("PorcCBSReg_infp") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcCBSReg_infp, "PorcCBSReg_infp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcCBSReg_infp")
            Else
                Me.PorcCBSReg_infp = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null and empty-string mapping, applied to PorcIBSUFReg_infp.
    ''' </summary>
    Public Overridable Property s_PorcIBSUFReg_infp() As String
        Get
            If Me.IsColumnNull("PorcIBSUFReg_infp") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcIBSUFReg_infp, "PorcIBSUFReg_infp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcIBSUFReg_infp")
            Else
                Me.PorcIBSUFReg_infp = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null and empty-string mapping, applied to PorcIBSMunicipioReg_infp.
    ''' </summary>
    Public Overridable Property s_PorcIBSMunicipioReg_infp() As String
        Get
            If Me.IsColumnNull("PorcIBSMunicipioReg_infp") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcIBSMunicipioReg_infp, "PorcIBSMunicipioReg_infp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcIBSMunicipioReg_infp")
            Else
                Me.PorcIBSMunicipioReg_infp = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null and empty-string mapping, applied to the ValCBSReg_infp amount.
    ''' </summary>
    Public Overridable Property s_ValCBSReg_infp() As String
        Get
            If Me.IsColumnNull("ValCBSReg_infp") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValCBSReg_infp, "ValCBSReg_infp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValCBSReg_infp")
            Else
                Me.ValCBSReg_infp = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null and empty-string mapping, applied to the ValIBSUFReg_infp amount.
    ''' </summary>
    Public Overridable Property s_ValIBSUFReg_infp() As String
        Get
            If Me.IsColumnNull("ValIBSUFReg_infp") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValIBSUFReg_infp, "ValIBSUFReg_infp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValIBSUFReg_infp")
            Else
                Me.ValIBSUFReg_infp = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null and empty-string mapping, applied to the ValIBSMunicipioReg_infp amount.
    ''' </summary>
    Public Overridable Property s_ValIBSMunicipioReg_infp() As String
        Get
            If Me.IsColumnNull("ValIBSMunicipioReg_infp") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValIBSMunicipioReg_infp, "ValIBSMunicipioReg_infp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValIBSMunicipioReg_infp")
            Else
                Me.ValIBSMunicipioReg_infp = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds the clause object once, bound to this entity. Later reads return the same cached
    ''' instance, so any conditions added through it are kept between calls.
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
    ''' Created and cached the same way as Where, so repeated reads share one AggregateClause bound
    ''' to this entity.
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

#Region " AddNew override"

#Region " INSERT Command User Code "
#End Region

    ''' <summary>
    ''' Builds a positional INSERT statement with one bracketed column and one "?" placeholder for
    ''' each parameter. Because both lists come from the same loop, the column order and the
    ''' placeholder order always match.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command

        Dim strSQL As New StringBuilder
        Dim strValor As New StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Each parameter name, minus its "@", becomes the column name. Every column in
        ' CreateParameters is therefore written on insert, including nulls.
        CreateParameters(cmd)
        For Each parameter As UAUADODB.Parameter In cmd.Parameters
            ' For example, parameters @Empresa_infp and @NumNf_infp produce
            ' "[Empresa_infp],[NumNf_infp]," and "?,?,". The trailing commas are trimmed below.
            strSQL.Append("[")
            strSQL.Append(parameter.Name.Replace("@", ""))
            strSQL.Append("],")
            strValor.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the final comma. CreateParameters always appends
        ' parameters, so both builders are non-empty and the length given stays in range.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
                                            strSQL.ToString(0, strSQL.Length - 1), _
                                            strValor.ToString(0, strValor.Length - 1))

        Return cmd
    End Function

#End Region

#Region " UPDATE Override"
#Region " UPDATE Command User Code "
#End Region
    ''' <summary>
    ''' Gets the same full parameter set as the insert, key columns included. The SQL text comes
    ''' from GetSQLUpdate working on that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Parameters must be appended before GetSQLUpdate runs, because the statement text is
        ' built from cmd.Parameters.
        CreateParameters(cmd)


        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function
#End Region

#Region " DELETE Command User Code "
#End Region
    ''' <summary>
    ''' Deletes one row by its composite key. Only the three key parameters are appended, not the
    ''' full column set.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strSQL As New StringBuilder

        Dim cmd As UAUADODB.Command = New UAUADODB.Command

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Empresa_infp)
        cmd.Parameters.Append(Parameters.Num_infp)
        cmd.Parameters.Append(Parameters.NumNf_infp)

        ' Text built from the parameters already on the command comes first, and the DELETE is
        ' appended after it with &=. The key parameters therefore have to be in place before this
        ' call.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The WHERE condition comes from GetWherePrimaryKey, so it follows the key columns named
        ' by GetPrimaryKeyFields.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Sets the column order for INSERT and the parameter set for UPDATE. A new column needs a
    ''' matching Parameters member appended here, and both commands pick it up without further
    ''' changes. Removing an entry drops that column from both statements.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Empresa_infp)
        cmd.Parameters.Append(Parameters.NumNf_infp)
        cmd.Parameters.Append(Parameters.Num_infp)
        cmd.Parameters.Append(Parameters.NumProd_infp)
        cmd.Parameters.Append(Parameters.DescrProd_infp)
        cmd.Parameters.Append(Parameters.Unid_infp)
        cmd.Parameters.Append(Parameters.Qtde_infp)
        cmd.Parameters.Append(Parameters.ValUnit_infp)
        cmd.Parameters.Append(Parameters.PorcDescProd_infp)
        cmd.Parameters.Append(Parameters.ValTotProd_infp)
        cmd.Parameters.Append(Parameters.PorcIPI_Infp)
        cmd.Parameters.Append(Parameters.ValIpi_infp)
        cmd.Parameters.Append(Parameters.IpiIncideICMS_infp)
        cmd.Parameters.Append(Parameters.PorcICMS_Infp)
        cmd.Parameters.Append(Parameters.PorcReduc_Infp)
        cmd.Parameters.Append(Parameters.ValBaseIcms_Infp)
        cmd.Parameters.Append(Parameters.ValIcmsProd_infp)
        cmd.Parameters.Append(Parameters.St_infp)
        cmd.Parameters.Append(Parameters.ClassFisc_infp)
        cmd.Parameters.Append(Parameters.ValOutras_infp)
        cmd.Parameters.Append(Parameters.ValIsenta_infp)
        cmd.Parameters.Append(Parameters.NCM_infp)
        cmd.Parameters.Append(Parameters.ExTIPI_infp)
        cmd.Parameters.Append(Parameters.CFOP_infp)
        cmd.Parameters.Append(Parameters.IVA_infp)
        cmd.Parameters.Append(Parameters.DebitaIPI_infp)
        cmd.Parameters.Append(Parameters.PorcReducIPI_infp)
        cmd.Parameters.Append(Parameters.ValBaseIPI_infp)
        cmd.Parameters.Append(Parameters.ValOutrasIPI_infp)
        cmd.Parameters.Append(Parameters.ValIsentaIPI_infp)
        cmd.Parameters.Append(Parameters.ValFrete_infp)
        cmd.Parameters.Append(Parameters.ValSeguro_infp)
        cmd.Parameters.Append(Parameters.ValDespAcess_infp)
        cmd.Parameters.Append(Parameters.ValDesconto_infp)
        cmd.Parameters.Append(Parameters.ValBaseICMSFrete_infp)
        cmd.Parameters.Append(Parameters.ValICMSFrete_infp)
        cmd.Parameters.Append(Parameters.ValOutrasFrete_infp)
        cmd.Parameters.Append(Parameters.ValIsentaFrete_infp)
        cmd.Parameters.Append(Parameters.ValBaseICMSSeguro_infp)
        cmd.Parameters.Append(Parameters.ValICMSSeguro_infp)
        cmd.Parameters.Append(Parameters.ValOutrasSeguro_infp)
        cmd.Parameters.Append(Parameters.ValIsentaSeguro_infp)
        cmd.Parameters.Append(Parameters.ValBaseICMSDespAcess_infp)
        cmd.Parameters.Append(Parameters.ValICMSDespAcess_infp)
        cmd.Parameters.Append(Parameters.ValOutrasDespAcess_infp)
        cmd.Parameters.Append(Parameters.ValIsentaDespAcess_infp)
        cmd.Parameters.Append(Parameters.ValBaseICMSSub_infp)
        cmd.Parameters.Append(Parameters.ValICMSSub_infp)
        cmd.Parameters.Append(Parameters.PorcICMSSub_infp)
        cmd.Parameters.Append(Parameters.Tipo_infp)
        cmd.Parameters.Append(Parameters.NumSTPis_infp)
        cmd.Parameters.Append(Parameters.NumSTCofins_infp)
        cmd.Parameters.Append(Parameters.ValBasePisDebito_infp)
        cmd.Parameters.Append(Parameters.PorcPisDebito_infp)
        cmd.Parameters.Append(Parameters.ValPisDebito_infp)
        cmd.Parameters.Append(Parameters.ValBaseCofinsDebito_infp)
        cmd.Parameters.Append(Parameters.PorcCofinsDebito_infp)
        cmd.Parameters.Append(Parameters.ValCofinsDebito_infp)
        cmd.Parameters.Append(Parameters.CodigoEAN_infp)
        cmd.Parameters.Append(Parameters.ModalidadeBaseICMS_infp)
        cmd.Parameters.Append(Parameters.ModalidadeBaseICMSSub_infp)
        cmd.Parameters.Append(Parameters.PorcMargemICMSSub_infp)
        cmd.Parameters.Append(Parameters.PorcReducICMSSub_infp)
        cmd.Parameters.Append(Parameters.StIPI_infp)
        cmd.Parameters.Append(Parameters.MotivoDesoneracaoICMS_infp)
        cmd.Parameters.Append(Parameters.STPis_infp)
        cmd.Parameters.Append(Parameters.STCofins_infp)
        cmd.Parameters.Append(Parameters.NumSTIcms_infp)
        cmd.Parameters.Append(Parameters.CodNatOper_infp)
        cmd.Parameters.Append(Parameters.NumSTIpi_infp)
        cmd.Parameters.Append(Parameters.NumApi_infp)
        cmd.Parameters.Append(Parameters.CEST_infp)
        cmd.Parameters.Append(Parameters.NumCSOSN_infp)
        cmd.Parameters.Append(Parameters.CSOSN_infp)
        cmd.Parameters.Append(Parameters.OrigemProduto_infp)
        cmd.Parameters.Append(Parameters.PorcCreditoSimplesNacional_infp)
        cmd.Parameters.Append(Parameters.ValCreditoSimplesNacional_infp)
        cmd.Parameters.Append(Parameters.ValBaseIPIFrete_infp)
        cmd.Parameters.Append(Parameters.ValIPIFrete_infp)
        cmd.Parameters.Append(Parameters.ValOutrasIPIFrete_infp)
        cmd.Parameters.Append(Parameters.ValIsentaIPIFrete_infp)
        cmd.Parameters.Append(Parameters.ValBaseIPISeguro_infp)
        cmd.Parameters.Append(Parameters.ValIPISeguro_infp)
        cmd.Parameters.Append(Parameters.ValOutrasIPISeguro_infp)
        cmd.Parameters.Append(Parameters.ValIsentaIPISeguro_infp)
        cmd.Parameters.Append(Parameters.ValBaseIPIDespAcess_infp)
        cmd.Parameters.Append(Parameters.ValIPIDespAcess_infp)
        cmd.Parameters.Append(Parameters.ValOutrasIPIDespAcess_infp)
        cmd.Parameters.Append(Parameters.ValIsentaIPIDespAcess_infp)

        ' Account-plan and interstate ICMS columns follow. Their position here only affects column
        ' order, because each placeholder is bound positionally in the same order.
        cmd.Parameters.Append(Parameters.NumMscPlc_infp)
        cmd.Parameters.Append(Parameters.AnoPlc_infp)
        cmd.Parameters.Append(Parameters.ContaPlc_infp)
        cmd.Parameters.Append(Parameters.PorcICMSInter_infp)
        cmd.Parameters.Append(Parameters.PorcICMSUFDest_infp)
        cmd.Parameters.Append(Parameters.ValBaseICMSUFDest_infp)
        cmd.Parameters.Append(Parameters.ValICMSUFDest_infp)
        cmd.Parameters.Append(Parameters.PorcICMSDiferido_infp)
        cmd.Parameters.Append(Parameters.ValICMSDiferido_infp)
        cmd.Parameters.Append(Parameters.CodigoTbfi_infp)
        cmd.Parameters.Append(Parameters.ValCMSDesonerado_infp)
        ' CBS and IBS columns follow, first the standard rates, effective rates, base and amounts,
        ' then the reduction percentages.
        cmd.Parameters.Append(Parameters.STCBS_infp)
        cmd.Parameters.Append(Parameters.NumSTCBS_infp)
        cmd.Parameters.Append(Parameters.ClassTribCBS_infp)
        cmd.Parameters.Append(Parameters.NumCTCBS_infp)
        cmd.Parameters.Append(Parameters.PorcCBS_infp)
        cmd.Parameters.Append(Parameters.PorcCBSEfetiva_infp)
        cmd.Parameters.Append(Parameters.PorcIBSUF_infp)
        cmd.Parameters.Append(Parameters.PorcIBSUFEfetiva_infp)
        cmd.Parameters.Append(Parameters.PorcIBSMunicipio_infp)
        cmd.Parameters.Append(Parameters.PorcIBSMunicipioEfetiva_infp)
        cmd.Parameters.Append(Parameters.ValBaseCBSIBS_infp)
        cmd.Parameters.Append(Parameters.ValCBS_infp)
        cmd.Parameters.Append(Parameters.ValIBSUF_infp)
        cmd.Parameters.Append(Parameters.ValIBSMunicipio_infp)
        cmd.Parameters.Append(Parameters.PorcentReducaoCBS_infp)
        cmd.Parameters.Append(Parameters.PorcentReducaoIBS_infp)
        ' Regular-regime CBS and IBS columns follow. The last six are the ones also exposed as
        ' strings by the s_ properties above.
        cmd.Parameters.Append(Parameters.STCBSReg_infp)
        cmd.Parameters.Append(Parameters.NumSTCBSReg_infp)
        cmd.Parameters.Append(Parameters.ClassTribCBSReg_infp)
        cmd.Parameters.Append(Parameters.NumCTCBSReg_infp)
        cmd.Parameters.Append(Parameters.PorcCBSReg_infp)
        cmd.Parameters.Append(Parameters.PorcIBSUFReg_infp)
        cmd.Parameters.Append(Parameters.PorcIBSMunicipioReg_infp)
        cmd.Parameters.Append(Parameters.ValCBSReg_infp)
        cmd.Parameters.Append(Parameters.ValIBSUFReg_infp)
        cmd.Parameters.Append(Parameters.ValIBSMunicipioReg_infp)
    End Sub

#Region " Where Clause "
    ''' <summary>
    ''' Names the three columns that form the composite key: company, invoice number and item
    ''' number. GetDeleteCommand appends the parameters for these same three columns.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_infp", "NumNf_infp", "Num_infp"}
    End Function

#End Region

    ''' <summary>
    ''' Posiciona-se no registro com o indice fornecido
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An index at or past RowCount is not an error. The cursor rewinds and steps once per
        ' row after the first, so it ends on the last row. For example, with 5 rows and Index
        ' 9 it makes 4 MoveNext calls.
        If Index >= Me.RowCount Then
            Dim i As Integer
            Me.Rewind()
            ' The loop runs from 0 to RowCount - 2, which is RowCount - 1 steps. With an empty
            ' result (RowCount 0) the range 0 to -2 is empty, so the cursor is only rewound.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' A zero or negative index leaves the cursor on the first row after rewinding.
            Me.Rewind()
        Else
            Me.Rewind()
            ' Makes Index steps from the first row, so the zero-based index selects that row. For
            ' example, Index 3 makes 3 MoveNext calls and lands on the fourth row.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub


#Region " Where Clause Implementation "


#End Region

#Region " Aggregate Clause Implementation "
#End Region

#Region " Joins implementation "

    ''' <summary>
    ''' On first access, creates the proxy and registers it with Query through SetJoins. Later reads
    ''' return the same registered proxy, so joins added through it apply to that query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If
            Return (Me._joins)
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Runs the not-null check. The Catch rethrows with a bare Throw, which keeps the original
    ''' exception and stack trace, so callers see ExceptionValoresInvalidos unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objItensNotaFiscalProdutoInfo As ItensNotaFiscalProdutoInfo)
        Try
            ValidaDadosNotNull(objItensNotaFiscalProdutoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_infp As Short, ByVal NumNf_infp As Integer, ByVal Num_infp As Short)
    End Sub

    ''' <summary>
    ''' Collects missing required fields into a comma-separated string. Tipo_infp is the only field
    ''' checked here. When it is Nothing, ExceptionValoresInvalidos is raised with "Tipo_infp,"
    ''' (trailing comma included) as its field list.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objItensNotaFiscalProdutoInfo As ItensNotaFiscalProdutoInfo)
        Dim strCampos As String = ""
        Try
            If objItensNotaFiscalProdutoInfo.Tipo_infp Is Nothing Then
                strCampos &= "Tipo_infp,"
            End If
            ' Throws only when at least one field name was collected. A complete object returns
            ' without raising.
            If strCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
