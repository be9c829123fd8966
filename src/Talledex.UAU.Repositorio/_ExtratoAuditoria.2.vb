' Exposes each column of an audit-extract record as a String-typed wrapper property, so callers
' can read and write every value as text. Each getter first asks the inherited IsColumnNull
' whether the column is null and returns String.Empty if it is. Otherwise it fetches the raw value
' with GetField, keyed by both a fields member and the column name, and renders it through a
' type-specific Get...AsString helper. Each setter maps empty text to SetColumnNull; any other
' text goes through the matching Set...AsString helper, and the result is assigned to the typed
' property of the same name without the s_ prefix. The class is MustInherit, so these wrappers are
' reached only through a derived class.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports UAUADODB


' CLASS:	_ExtratoAuditoria	
'<summary>
' The base class '_ExtratoAuditoria' that implements the properties and methods for the ExtratoAuditoria table.
'</summary>
Partial Public MustInherit Class _ExtratoAuditoria
Inherits SqlClientEntity

#Region "Properties"

    ''' <summary>
    ''' A null column reads as String.Empty, and writing String.Empty stores a null. The round trip
    ''' is therefore consistent: after setting "" the getter returns "". The cost is that callers
    ''' can never tell a null apart from an empty value through this wrapper.
    ''' </summary>
    Public Overridable Property s_Empresa_exa() As [String]
        Get
            ' The null test is keyed by the column name string, while GetField below also takes
            ' fields.Empresa_exa. Both must name the same column, or the null check and the actual
            ' read would look at different data.
            If IsColumnNull("Empresa_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_exa, "Empresa_exa"))
        End Get
        Set(ByVal value As [String])
            ' VB's = operator treats Nothing as equal to String.Empty, so assigning Nothing also
            ' nulls the column instead of reaching the conversion helper.
            If String.Empty = value Then
                SetColumnNull("Empresa_exa")
            Else
                ' Any non-empty text, including a lone space, is handed to SetShortAsString. Its
                ' result is stored through the typed Empresa_exa property rather than written
                ' directly to the field, so any logic in that property also runs.
                Empresa_exa = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This uses the same short-typed pair as s_Empresa_exa. A caller that sets "12" and reads it
    ''' back gets GetShortAsString's rendering of the stored value, which is not necessarily the
    ''' exact text that was passed in.
    ''' </summary>
    Public Overridable Property s_NumeroBanco_exa() As [String]
        Get
            If IsColumnNull("NumeroBanco_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.NumeroBanco_exa, "NumeroBanco_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("NumeroBanco_exa")
            Else
                NumeroBanco_exa = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This is a text column, so the GetStringAsString/SetStringAsString pair is used here instead
    ''' of the short-typed helpers of the bank number above.
    ''' </summary>
    Public Overridable Property s_ContaBanco_exa() As [String]
        Get
            If IsColumnNull("ContaBanco_exa") Then
                Return String.Empty
            End If
Return MyBase.GetStringAsString(MyBase.GetField(fields.ContaBanco_exa, "ContaBanco_exa"))
        End Get
        Set(ByVal value As [String])
            ' Because empty text is turned into a null, this wrapper can never store an empty
            ' account string; an empty value always lands as a null.
            If String.Empty = value Then
                SetColumnNull("ContaBanco_exa")
            Else
                ContaBanco_exa = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This is a text column handled exactly like s_ContaBanco_exa: null reads as String.Empty, and
    ''' String.Empty or Nothing writes a null.
    ''' </summary>
    Public Overridable Property s_UsrCad_exa() As [String]
        Get
            If IsColumnNull("UsrCad_exa") Then
                Return String.Empty
            End If
Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_exa, "UsrCad_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("UsrCad_exa")
            Else
                UsrCad_exa = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This date column is read and written as text through the DateTime helpers. The text layout
    ''' produced and accepted is decided by GetDateTimeAsString and SetDateTimeAsString, so feeding
    ''' back what the getter returned is the dependable way to round-trip a date.
    ''' </summary>
    Public Overridable Property s_DataCad_exa() As [String]
        Get
            If IsColumnNull("DataCad_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_exa, "DataCad_exa"))
        End Get
        Set(ByVal value As [String])
            ' Clearing the text is the only way this wrapper can null the date. Any other text,
            ' however malformed, goes straight to SetDateTimeAsString.
            If String.Empty = value Then
                SetColumnNull("DataCad_exa")
            Else
                DataCad_exa = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This byte-typed column is rendered by GetByteAsString. A null column still short-circuits to
    ''' String.Empty before GetField is called.
    ''' </summary>
    Public Overridable Property s_Status_exa() As [String]
        Get
            If IsColumnNull("Status_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_exa, "Status_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("Status_exa")
            Else
                ' SetByteAsString receives the raw text unchanged; no range or format check
                ' happens in this property before the conversion.
                Status_exa = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This is a Double column for a credit value. A null column reads as String.Empty rather than
    ''' as a zero, so callers summing these strings must handle the empty case themselves.
    ''' </summary>
    Public Overridable Property s_ValCredUAU_exa() As [String]
        Get
            If IsColumnNull("ValCredUAU_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCredUAU_exa, "ValCredUAU_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("ValCredUAU_exa")
            Else
                ValCredUAU_exa = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This follows the same Double pattern as s_ValCredUAU_exa. The two credit columns are
    ''' independent here: setting one never touches the other.
    ''' </summary>
    Public Overridable Property s_ValCredExtrato_exa() As [String]
        Get
            If IsColumnNull("ValCredExtrato_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCredExtrato_exa, "ValCredExtrato_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("ValCredExtrato_exa")
            Else
                ValCredExtrato_exa = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The credit difference is stored exactly as given. Nothing in this property derives it from
    ''' the two credit columns above, so a caller that changes either of them must also set this one
    ''' to keep them in agreement.
    ''' </summary>
    Public Overridable Property s_ValDifCred_exa() As [String]
        Get
            If IsColumnNull("ValDifCred_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDifCred_exa, "ValDifCred_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("ValDifCred_exa")
            Else
                ValDifCred_exa = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This Double debit column mirrors s_ValCredUAU_exa. Empty text writes a null, not a zero.
    ''' </summary>
    Public Overridable Property s_ValDebUAU_exa() As [String]
        Get
            If IsColumnNull("ValDebUAU_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDebUAU_exa, "ValDebUAU_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("ValDebUAU_exa")
            Else
                ValDebUAU_exa = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This is the extract-side debit counterpart of s_ValDebUAU_exa, using the same Double helpers
    ''' and null handling.
    ''' </summary>
    Public Overridable Property s_ValDebExtrato_exa() As [String]
        Get
            If IsColumnNull("ValDebExtrato_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDebExtrato_exa, "ValDebExtrato_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("ValDebExtrato_exa")
            Else
                ValDebExtrato_exa = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' As with the credit difference, this debit difference is a separately stored column. It is
    ''' only changed by an explicit assignment, never recalculated when the two debit values change.
    ''' </summary>
    Public Overridable Property s_ValDifDeb_exa() As [String]
        Get
            If IsColumnNull("ValDifDeb_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDifDeb_exa, "ValDifDeb_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("ValDifDeb_exa")
            Else
                ValDifDeb_exa = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This short-typed column is handled like s_NumeroBanco_exa but is kept in its own column, so
    ''' it can differ from the bank number stored above.
    ''' </summary>
    Public Overridable Property s_NumeroBancoExtrato_exa() As [String]
        Get
            If IsColumnNull("NumeroBancoExtrato_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.NumeroBancoExtrato_exa, "NumeroBancoExtrato_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("NumeroBancoExtrato_exa")
            Else
                NumeroBancoExtrato_exa = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This text column is separate from s_ContaBanco_exa. Empty text becomes a null here as well.
    ''' </summary>
    Public Overridable Property s_ContaBancoExtrato_exa() As [String]
        Get
            If IsColumnNull("ContaBancoExtrato_exa") Then
                Return String.Empty
            End If
Return MyBase.GetStringAsString(MyBase.GetField(fields.ContaBancoExtrato_exa, "ContaBancoExtrato_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("ContaBancoExtrato_exa")
            Else
                ContaBancoExtrato_exa = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This document number is stored as text through the string helpers, so any punctuation in the
    ''' value is passed to SetStringAsString untouched by this property.
    ''' </summary>
    Public Overridable Property s_CNPJCPFExtrato_exa() As [String]
        Get
            If IsColumnNull("CNPJCPFExtrato_exa") Then
                Return String.Empty
            End If
Return MyBase.GetStringAsString(MyBase.GetField(fields.CNPJCPFExtrato_exa, "CNPJCPFExtrato_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("CNPJCPFExtrato_exa")
            Else
                CNPJCPFExtrato_exa = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This is a Boolean column. A null reads as String.Empty, which is distinct from whatever
    ''' GetBooleanAsString renders for a false value, so callers see three possible states: empty,
    ''' true text and false text.
    ''' </summary>
    Public Overridable Property s_StatusConciliacao_exa() As [String]
        Get
            If IsColumnNull("StatusConciliacao_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.StatusConciliacao_exa, "StatusConciliacao_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("StatusConciliacao_exa")
            Else
                ' SetBooleanAsString decides which texts count as true or false. This property
                ' only filters out the empty string, which it turns into a null.
                StatusConciliacao_exa = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This opening-balance column uses the Double helpers. Each balance column in this group is
    ''' read and written independently, with no cross-checks between them here.
    ''' </summary>
    Public Overridable Property s_ValSaldoIniUau_exa() As [String]
        Get
            If IsColumnNull("ValSaldoIniUau_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValSaldoIniUau_exa, "ValSaldoIniUau_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("ValSaldoIniUau_exa")
            Else
                ValSaldoIniUau_exa = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This electronic-credit value is another independent Double column with the same
    ''' empty-to-null rule.
    ''' </summary>
    Public Overridable Property s_ValCredEletUAU_exa() As [String]
        Get
            If IsColumnNull("ValCredEletUAU_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCredEletUAU_exa, "ValCredEletUAU_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("ValCredEletUAU_exa")
            Else
                ValCredEletUAU_exa = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This is the electronic-debit counterpart of s_ValCredEletUAU_exa, using identical conversion
    ''' and null handling.
    ''' </summary>
    Public Overridable Property s_ValDebEletUAU_exa() As [String]
        Get
            If IsColumnNull("ValDebEletUAU_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDebEletUAU_exa, "ValDebEletUAU_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("ValDebEletUAU_exa")
            Else
                ValDebEletUAU_exa = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The closing balance is stored as supplied. This property does not derive it from the opening
    ''' balance plus credits minus debits, so those values can disagree unless the caller keeps them
    ''' in step.
    ''' </summary>
    Public Overridable Property s_ValSaldoFimUau_exa() As [String]
        Get
            If IsColumnNull("ValSaldoFimUau_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValSaldoFimUau_exa, "ValSaldoFimUau_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("ValSaldoFimUau_exa")
            Else
                ValSaldoFimUau_exa = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This starts the extract-side balance group, which parallels the UAU-side group above column
    ''' for column with the same Double helpers.
    ''' </summary>
    Public Overridable Property s_ValSaldoIniExtrato_exa() As [String]
        Get
            If IsColumnNull("ValSaldoIniExtrato_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValSaldoIniExtrato_exa, "ValSaldoIniExtrato_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("ValSaldoIniExtrato_exa")
            Else
                ValSaldoIniExtrato_exa = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This is an electronic credit on the extract side and follows the same Double pattern.
    ''' </summary>
    Public Overridable Property s_ValCredEletExtrato_exa() As [String]
        Get
            If IsColumnNull("ValCredEletExtrato_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCredEletExtrato_exa, "ValCredEletExtrato_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("ValCredEletExtrato_exa")
            Else
                ValCredEletExtrato_exa = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This is an electronic debit on the extract side and follows the same Double pattern.
    ''' </summary>
    Public Overridable Property s_ValDebEletExtrato_exa() As [String]
        Get
            If IsColumnNull("ValDebEletExtrato_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDebEletExtrato_exa, "ValDebEletExtrato_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("ValDebEletExtrato_exa")
            Else
                ValDebEletExtrato_exa = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The extract closing balance is stored independently of the other extract balance columns,
    ''' just like s_ValSaldoFimUau_exa.
    ''' </summary>
    Public Overridable Property s_ValSaldoFimExtrato_exa() As [String]
        Get
            If IsColumnNull("ValSaldoFimExtrato_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValSaldoFimExtrato_exa, "ValSaldoFimExtrato_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("ValSaldoFimExtrato_exa")
            Else
                ValSaldoFimExtrato_exa = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The opening-balance difference is a stored column. Assigning new balances does not refresh
    ''' it, so a caller must set it explicitly.
    ''' </summary>
    Public Overridable Property s_ValDifSaldoIni_exa() As [String]
        Get
            If IsColumnNull("ValDifSaldoIni_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDifSaldoIni_exa, "ValDifSaldoIni_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("ValDifSaldoIni_exa")
            Else
                ValDifSaldoIni_exa = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This is a stored difference for electronic credits. It is written only through this wrapper
    ''' or its typed property, never computed from other columns here.
    ''' </summary>
    Public Overridable Property s_ValDifCredElet_exa() As [String]
        Get
            If IsColumnNull("ValDifCredElet_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDifCredElet_exa, "ValDifCredElet_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("ValDifCredElet_exa")
            Else
                ValDifCredElet_exa = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This is a stored difference for electronic debits and follows the same rule as
    ''' s_ValDifCredElet_exa.
    ''' </summary>
    Public Overridable Property s_ValDifDebElet_exa() As [String]
        Get
            If IsColumnNull("ValDifDebElet_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDifDebElet_exa, "ValDifDebElet_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("ValDifDebElet_exa")
            Else
                ValDifDebElet_exa = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The closing-balance difference is a stored column, independent of the two closing balances
    ''' it sits beside.
    ''' </summary>
    Public Overridable Property s_ValDifSaldoFim_exa() As [String]
        Get
            If IsColumnNull("ValDifSaldoFim_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDifSaldoFim_exa, "ValDifSaldoFim_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("ValDifSaldoFim_exa")
            Else
                ValDifSaldoFim_exa = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This byte column uses the same helper pair as s_Status_exa but is kept in a separate column,
    ''' so the two status values can change independently.
    ''' </summary>
    Public Overridable Property s_StatusControleFin_exa() As [String]
        Get
            If IsColumnNull("StatusControleFin_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.StatusControleFin_exa, "StatusControleFin_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("StatusControleFin_exa")
            Else
                StatusControleFin_exa = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This is a text column. A value made only of spaces is not treated as empty and is stored
    ''' through SetStringAsString.
    ''' </summary>
    Public Overridable Property s_CodigoCmf_exa() As [String]
        Get
            If IsColumnNull("CodigoCmf_exa") Then
                Return String.Empty
            End If
Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoCmf_exa, "CodigoCmf_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("CodigoCmf_exa")
            Else
                CodigoCmf_exa = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Free-text notes live in this column. Clearing the text writes a null, so "no note" and
    ''' "empty note" collapse into the same stored state.
    ''' </summary>
    Public Overridable Property s_ObsValidacao_exa() As [String]
        Get
            If IsColumnNull("ObsValidacao_exa") Then
                Return String.Empty
            End If
Return MyBase.GetStringAsString(MyBase.GetField(fields.ObsValidacao_exa, "ObsValidacao_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("ObsValidacao_exa")
            Else
                ObsValidacao_exa = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This date column uses the DateTime helpers, like s_DataCad_exa, with the same text-format
    ''' dependency on those helpers.
    ''' </summary>
    Public Overridable Property s_DataValidacao_exa() As [String]
        Get
            If IsColumnNull("DataValidacao_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataValidacao_exa, "DataValidacao_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("DataValidacao_exa")
            Else
                DataValidacao_exa = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This text column is kept separate from s_UsrCad_exa, so the user who created a record and
    ''' the user who validated it are stored independently.
    ''' </summary>
    Public Overridable Property s_UsrValidou_exa() As [String]
        Get
            If IsColumnNull("UsrValidou_exa") Then
                Return String.Empty
            End If
Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrValidou_exa, "UsrValidou_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("UsrValidou_exa")
            Else
                UsrValidou_exa = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This is a Boolean column handled like s_StatusConciliacao_exa: a null reads as String.Empty,
    ''' giving callers a third state besides true and false.
    ''' </summary>
    Public Overridable Property s_PossuiRetroativo_exa() As [String]
        Get
            If IsColumnNull("PossuiRetroativo_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.PossuiRetroativo_exa, "PossuiRetroativo_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("PossuiRetroativo_exa")
            Else
                PossuiRetroativo_exa = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This date column follows the same pattern as the other DateTime wrappers. Empty text writes
    ''' a null.
    ''' </summary>
    Public Overridable Property s_DataExtrato_exa() As [String]
        Get
            If IsColumnNull("DataExtrato_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataExtrato_exa, "DataExtrato_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("DataExtrato_exa")
            Else
                DataExtrato_exa = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This text column goes through GetStringAsString and SetStringAsString with no length check
    ''' in this property.
    ''' </summary>
    Public Overridable Property s_ArquivoExtrato_exa() As [String]
        Get
            If IsColumnNull("ArquivoExtrato_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.ArquivoExtrato_exa, "ArquivoExtrato_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("ArquivoExtrato_exa")
            Else
                ArquivoExtrato_exa = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This Double column holds one blocked-balance figure. It is stored separately from
    ''' s_ValSaldoBloqueadoAcima24h_exa, and neither value is derived from the other.
    ''' </summary>
    Public Overridable Property s_ValSaldoBloqueado24h_exa() As [String]
        Get
            If IsColumnNull("ValSaldoBloqueado24h_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValSaldoBloqueado24h_exa, "ValSaldoBloqueado24h_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("ValSaldoBloqueado24h_exa")
            Else
                ValSaldoBloqueado24h_exa = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This Double column holds the second blocked-balance figure and uses the same null and empty
    ''' handling as the one above it.
    ''' </summary>
    Public Overridable Property s_ValSaldoBloqueadoAcima24h_exa() As [String]
        Get
            If IsColumnNull("ValSaldoBloqueadoAcima24h_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValSaldoBloqueadoAcima24h_exa, "ValSaldoBloqueadoAcima24h_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("ValSaldoBloqueadoAcima24h_exa")
            Else
                ValSaldoBloqueadoAcima24h_exa = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This text column is distinct from s_ArquivoExtrato_exa, and each is written only through its
    ''' own property. Setting "" here nulls only this column.
    ''' </summary>
    Public Overridable Property s_NomeArquivo_exa() As [String]
        Get
            If IsColumnNull("NomeArquivo_exa") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.NomeArquivo_exa, "NomeArquivo_exa"))
        End Get
        Set(ByVal value As [String])
            If String.Empty = value Then
                SetColumnNull("NomeArquivo_exa")
            Else
                NomeArquivo_exa = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

#End Region	

End Class
