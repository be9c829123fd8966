''' <summary>
''' Abstract class that implements the base of the data access methods of the <see cref="ControleComissaoHist"></see> class.
''' </summary>
Partial Public MustInherit Class _ControleComissaoHist
    Inherits Talledex.UAU.DAL.SqlClientEntity


#Region " Where Clause "
    ''' <summary>
    ''' Builds the WhereClause bound to this entity the first time it is read, then returns that
    ''' same instance on every later read. Conditions set through it therefore stay on the object
    ''' across calls until something else replaces or clears _whereClause.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' _whereClause starts as Nothing, so the first read creates the clause. Passing Me
            ' ties the clause to this entity's columns and query source.
            If (_whereClause Is Nothing) Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
#End Region

#Region " Aggregate Clause "
    ''' <summary>
    ''' Works the same way as Where: one AggregateClause is created on first read, bound to this
    ''' entity, and reused afterwards. Aggregate settings made in one place are visible to any later
    ''' code that reads this property on the same object.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' The clause is only created when _aggregateClause is still Nothing, so repeated reads
            ' never discard earlier aggregate settings.
            If (_aggregateClause Is Nothing) Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
#End Region


#Region " s_ properties "
    ''' <summary>
    ''' Gives a string view of the integer column NumVenda_ctrc for binding and text input. A
    ''' database null reads back as String.Empty, and String.Empty written back becomes a null
    ''' again, so empty text and null are treated as the same value in both directions. Conversion
    ''' is left to the base helpers GetIntegerAsString and SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_NumVenda_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumVenda_ctrc) Then
                Return String.Empty
            Else
                Return GetIntegerAsString(fields.NumVenda_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            ' VB's string = operator treats Nothing as equal to String.Empty, so assigning either
            ' Nothing or "" nulls the column instead of reaching the integer conversion.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumVenda_ctrc)
            Else
                ' Non-empty text goes to the typed NumVenda_ctrc property, so it follows the same
                ' path as a direct typed assignment. If the text is not numeric, what happens
                ' depends on SetIntegerAsString.
                Me.NumVenda_ctrc = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null/empty mapping as s_NumVenda_ctrc, here for the integer column CodPes_ctrc, which
    ''' is also one of the six parameters bound by the delete command.
    ''' </summary>
    Public Overridable Property s_CodPes_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodPes_ctrc) Then
                Return String.Empty
            Else
                Return GetIntegerAsString(fields.CodPes_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodPes_ctrc)
            Else
                Me.CodPes_ctrc = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column exposed as a string. Because empty text maps to null, a real zero-length value
    ''' can never be stored in CodCargo_ctrc through this property; it always becomes a database
    ''' null.
    ''' </summary>
    Public Overridable Property s_CodCargo_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodCargo_ctrc) Then
                Return String.Empty
            Else
                Return GetStringAsString(fields.CodCargo_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodCargo_ctrc)
            Else
                Me.CodCargo_ctrc = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column shown as text. Reading uses GetDoubleAsString and writing uses
    ''' SetDoubleAsString, so number formatting and the handling of decimal separators come from
    ''' those base helpers, not from this class.
    ''' </summary>
    Public Overridable Property s_ValComissao_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.ValComissao_ctrc) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(fields.ValComissao_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValComissao_ctrc)
            Else
                ' Only non-empty text reaches the double conversion; for example, assigning ""
                ' leaves ValComissao_ctrc null rather than setting it to zero.
                Me.ValComissao_ctrc = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column as text. A null date reads as String.Empty, so callers can't tell "no
    ''' payment date" apart from a blank input field; both read back the same way.
    ''' </summary>
    Public Overridable Property s_DataPgto_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataPgto_ctrc) Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(fields.DataPgto_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataPgto_ctrc)
            Else
                Me.DataPgto_ctrc = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column with the same null mapping as s_ValComissao_ctrc. Clearing the text nulls the
    ''' column rather than storing 0.
    ''' </summary>
    Public Overridable Property s_PorcentVenda_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcentVenda_ctrc) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(fields.PorcentVenda_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PorcentVenda_ctrc)
            Else
                Me.PorcentVenda_ctrc = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column handled through GetByteAsString and SetByteAsString. Whether an out-of-range
    ''' value such as "300" is rejected is up to SetByteAsString.
    ''' </summary>
    Public Overridable Property s_Status_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.Status_ctrc) Then
                Return String.Empty
            Else
                Return GetByteAsString(fields.Status_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Status_ctrc)
            Else
                Me.Status_ctrc = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column, same pattern as s_Status_ctrc: empty text maps to null, and any other text goes
    ''' through the byte conversion.
    ''' </summary>
    Public Overridable Property s_GerarProcesso_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.GerarProcesso_ctrc) Then
                Return String.Empty
            Else
                Return GetByteAsString(fields.GerarProcesso_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.GerarProcesso_ctrc)
            Else
                Me.GerarProcesso_ctrc = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column. Empty text gives null here too, so "no process number" is stored as a null,
    ''' not as 0.
    ''' </summary>
    Public Overridable Property s_NumProc_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumProc_ctrc) Then
                Return String.Empty
            Else
                Return GetIntegerAsString(fields.NumProc_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumProc_ctrc)
            Else
                Me.NumProc_ctrc = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column. A null reads back as String.Empty, the same as the other date properties in
    ''' this class.
    ''' </summary>
    Public Overridable Property s_DataLiberacao_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataLiberacao_ctrc) Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(fields.DataLiberacao_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataLiberacao_ctrc)
            Else
                Me.DataLiberacao_ctrc = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column holding a user value. Clearing the text nulls the column rather than storing
    ''' an empty string.
    ''' </summary>
    Public Overridable Property s_UsrPagou_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrPagou_ctrc) Then
                Return String.Empty
            Else
                Return GetStringAsString(fields.UsrPagou_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrPagou_ctrc)
            Else
                Me.UsrPagou_ctrc = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column, same mapping as s_UsrPagou_ctrc.
    ''' </summary>
    Public Overridable Property s_UsrCancelou_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCancelou_ctrc) Then
                Return String.Empty
            Else
                Return GetStringAsString(fields.UsrCancelou_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrCancelou_ctrc)
            Else
                Me.UsrCancelou_ctrc = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column, paired by name with s_UsrCancelou_ctrc. The two are set independently, so
    ''' nothing here keeps them filled or cleared together.
    ''' </summary>
    Public Overridable Property s_DataCancelou_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCancelou_ctrc) Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(fields.DataCancelou_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataCancelou_ctrc)
            Else
                Me.DataCancelou_ctrc = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Free-text string column. Blank text becomes a null, so trimming or whitespace rules, if any,
    ''' are left to the caller or the base helpers.
    ''' </summary>
    Public Overridable Property s_Obs_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.Obs_ctrc) Then
                Return String.Empty
            Else
                Return GetStringAsString(fields.Obs_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Obs_ctrc)
            Else
                Me.Obs_ctrc = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column converted through the byte helpers, not a binary payload, even though it is
    ''' named for attachments.
    ''' </summary>
    Public Overridable Property s_Anexos_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.Anexos_ctrc) Then
                Return String.Empty
            Else
                Return GetByteAsString(fields.Anexos_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Anexos_ctrc)
            Else
                Me.Anexos_ctrc = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short (Int16) column using GetShortAsString and SetShortAsString, which gives a narrower
    ''' numeric range than the integer properties.
    ''' </summary>
    Public Overridable Property s_EmpresaProc_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.EmpresaProc_ctrc) Then
                Return String.Empty
            Else
                Return GetShortAsString(fields.EmpresaProc_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.EmpresaProc_ctrc)
            Else
                Me.EmpresaProc_ctrc = SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column, same null/empty mapping as the other string properties.
    ''' </summary>
    Public Overridable Property s_ObraProc_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.ObraProc_ctrc) Then
                Return String.Empty
            Else
                Return GetStringAsString(fields.ObraProc_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ObraProc_ctrc)
            Else
                Me.ObraProc_ctrc = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column. It is paired by name with s_UsrAcrescimo_ctrc and s_ValAcrescimo_ctrc, but
    ''' each of the three is stored on its own.
    ''' </summary>
    Public Overridable Property s_DataAcrescimo_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataAcrescimo_ctrc) Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(fields.DataAcrescimo_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataAcrescimo_ctrc)
            Else
                Me.DataAcrescimo_ctrc = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column holding a user value, same mapping as the others.
    ''' </summary>
    Public Overridable Property s_UsrAcrescimo_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrAcrescimo_ctrc) Then
                Return String.Empty
            Else
                Return GetStringAsString(fields.UsrAcrescimo_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrAcrescimo_ctrc)
            Else
                Me.UsrAcrescimo_ctrc = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column. Empty text gives null, not zero.
    ''' </summary>
    Public Overridable Property s_ValAcrescimo_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.ValAcrescimo_ctrc) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(fields.ValAcrescimo_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValAcrescimo_ctrc)
            Else
                Me.ValAcrescimo_ctrc = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column, same null/empty mapping.
    ''' </summary>
    Public Overridable Property s_DataDesconto_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataDesconto_ctrc) Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(fields.DataDesconto_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataDesconto_ctrc)
            Else
                Me.DataDesconto_ctrc = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column holding a user value.
    ''' </summary>
    Public Overridable Property s_UsrDesconto_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrDesconto_ctrc) Then
                Return String.Empty
            Else
                Return GetStringAsString(fields.UsrDesconto_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrDesconto_ctrc)
            Else
                Me.UsrDesconto_ctrc = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column, same conversion path as s_ValAcrescimo_ctrc.
    ''' </summary>
    Public Overridable Property s_ValDesconto_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.ValDesconto_ctrc) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(fields.ValDesconto_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValDesconto_ctrc)
            Else
                Me.ValDesconto_ctrc = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column through the byte helpers.
    ''' </summary>
    Public Overridable Property s_PgtoDireto_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.PgtoDireto_ctrc) Then
                Return String.Empty
            Else
                Return GetByteAsString(fields.PgtoDireto_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PgtoDireto_ctrc)
            Else
                Me.PgtoDireto_ctrc = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column through the byte helpers.
    ''' </summary>
    Public Overridable Property s_TipoLanc_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoLanc_ctrc) Then
                Return String.Empty
            Else
                Return GetByteAsString(fields.TipoLanc_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoLanc_ctrc)
            Else
                Me.TipoLanc_ctrc = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column. Blank text gives null.
    ''' </summary>
    Public Overridable Property s_NumRecibo_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumRecibo_ctrc) Then
                Return String.Empty
            Else
                Return GetIntegerAsString(fields.NumRecibo_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumRecibo_ctrc)
            Else
                Me.NumRecibo_ctrc = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column holding a user value.
    ''' </summary>
    Public Overridable Property s_UsrLiberacao_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrLiberacao_ctrc) Then
                Return String.Empty
            Else
                Return GetStringAsString(fields.UsrLiberacao_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrLiberacao_ctrc)
            Else
                Me.UsrLiberacao_ctrc = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column, same conversion as s_EmpresaProc_ctrc.
    ''' </summary>
    Public Overridable Property s_EmpresaBanco_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.EmpresaBanco_ctrc) Then
                Return String.Empty
            Else
                Return GetShortAsString(fields.EmpresaBanco_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.EmpresaBanco_ctrc)
            Else
                Me.EmpresaBanco_ctrc = SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column, same conversion as s_EmpresaProc_ctrc.
    ''' </summary>
    Public Overridable Property s_NumeroBanco_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumeroBanco_ctrc) Then
                Return String.Empty
            Else
                Return GetShortAsString(fields.NumeroBanco_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumeroBanco_ctrc)
            Else
                Me.NumeroBanco_ctrc = SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column. It is stored as text, not as a number, so leading zeros in the value are kept
    ''' as entered.
    ''' </summary>
    Public Overridable Property s_ContaBanco_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.ContaBanco_ctrc) Then
                Return String.Empty
            Else
                Return GetStringAsString(fields.ContaBanco_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ContaBanco_ctrc)
            Else
                Me.ContaBanco_ctrc = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column, same null/empty mapping as the other dates.
    ''' </summary>
    Public Overridable Property s_DataPrevPgto_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataPrevPgto_ctrc) Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(fields.DataPrevPgto_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataPrevPgto_ctrc)
            Else
                Me.DataPrevPgto_ctrc = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column, same null/empty mapping.
    ''' </summary>
    Public Overridable Property s_NumParc_ctrc() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumParc_ctrc) Then
                Return String.Empty
            Else
                Return GetIntegerAsString(fields.NumParc_ctrc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumParc_ctrc)
            Else
                Me.NumParc_ctrc = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column. Its name ends in _ctc rather than _ctrc, and the matching ColumnNames,
    ''' fields and typed members use that same spelling.
    ''' </summary>
    Public Overridable Property s_NumParcGer_ctc() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumParcGer_ctc) Then
                Return String.Empty
            Else
                Return GetIntegerAsString(fields.NumParcGer_ctc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumParcGer_ctc)
            Else
                Me.NumParcGer_ctc = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column with the _ctc suffix, same mapping as the other string properties.
    ''' </summary>
    Public Overridable Property s_TipoPar_ctc() As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoPar_ctc) Then
                Return String.Empty
            Else
                Return GetStringAsString(fields.TipoPar_ctc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoPar_ctc)
            Else
                Me.TipoPar_ctc = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column with the _ctc suffix. Blank text gives null.
    ''' </summary>
    Public Overridable Property s_StatusEscritura_ctc() As String
        Get
            If Me.IsColumnNull(ColumnNames.StatusEscritura_ctc) Then
                Return String.Empty
            Else
                Return GetIntegerAsString(fields.StatusEscritura_ctc)
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.StatusEscritura_ctc)
            Else
                Me.StatusEscritura_ctc = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Creates the command object for the insert operation.
    ''' </summary>
    ''' <returns>InsertCommand</returns>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' The SQL is built from the parameter collection itself, so the column list and the
        ' placeholders always match the parameters in number and order.
        Dim cmd As UAUADODB.Command

        cmd = New UAUADODB.Command
        Dim Colunas As New System.Text.StringBuilder
        Dim Valores As New System.Text.StringBuilder
        ' adCmdText makes ADO send CommandText as literal SQL, not as a table or procedure name.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' CreateParameters must run before the loop, because the loop reads cmd.Parameters to
        ' build both the column list and the placeholder list.
        CreateParameters(cmd)
        ' For each parameter, its name without "@" becomes a bracketed column, and one positional
        ' "?" is added. ADO binds "?" markers by position, so parameter order decides which value
        ' lands in which column. Replace removes every "@" in the name, not only a leading one.
        For Each Param As UAUADODB.Parameter In cmd.Parameters
            Colunas.Append("[")
            Colunas.Append(Param.Name.Replace("@", ""))
            Colunas.Append("],")
            Valores.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from each list. For example, parameters
        ' @A and @B give "[A],[B]" and "?,?", producing INSERT INTO [source] ([A],[B]) VALUES
        ' (?,?). With no parameters, Length - 1 is -1 and ToString throws
        ' ArgumentOutOfRangeException.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, Colunas.ToString(0, Colunas.Length - 1), Valores.ToString(0, Valores.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Creates the command object for the update operation.
    ''' </summary>
    ''' <returns>UpdateCommand</returns>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command

        cmd = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The parameters must be added before GetSQLUpdate runs, because the update SQL is derived
        ' from the collection passed to it.
        CreateParameters(cmd)
        ' The base class turns the parameter collection into the UPDATE text. The columns updated
        ' and the key used are decided there, not in this class.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Creates the command object for the delete operation.
    ''' </summary>
    ''' <returns>DeleteCommand</returns>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command

        Dim Param As New System.Text.StringBuilder
        ' This command does not call CreateParameters; it binds only the six key columns appended
        ' below.
        cmd = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The six parameters are appended in alphabetical order of column name. Their order is the
        ' positional order used when the command runs.
        cmd.Parameters.Append(Parameters.CodPes_ctrc)
        cmd.Parameters.Append(Parameters.Empresa_ctrc)
        cmd.Parameters.Append(Parameters.NumComissao_ctrc)
        cmd.Parameters.Append(Parameters.NumVenda_ctrc)
        cmd.Parameters.Append(Parameters.NumVhist_ctrc)
        cmd.Parameters.Append(Parameters.Obra_ctrc)
        ' CriaDeclaracaoParametros builds its text from the parameters already appended, so all
        ' six appends must come first. Its output becomes the start of CommandText.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The DELETE is appended after the declaration text. Its WHERE condition comes from
        ' GetWherePrimaryKey, so only rows matching this entity's key values are removed.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function

#End Region

End Class
