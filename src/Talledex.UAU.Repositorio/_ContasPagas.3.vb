' Exposes each column handled here as a String property for data binding, and builds the ADO
' commands used to insert and update a row of this entity. Every s_ getter checks IsColumnNull
' first, returning "" for a null column and otherwise reading the value through GetField and a
' type-specific GetXAsString helper. Every setter reverses that: "" (or Nothing) nulls the column,
' and any other text is converted by the matching SetXAsString helper and stored through the typed
' property of the same column name. Where and Aggregate each create one clause object bound to
' this entity on first use and return that same instance afterwards. Both command builders depend
' on CreateParameters filling the command's parameter collection before the SQL text is produced
' from it.
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ContasPagas
    Inherits SqlClientEntity

#Region "1. ObrFiscal_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: ObrFiscal_Pag (TpText)."

    '.************************************************************************************************
    ''' <summary>You should not use the ObrFiscal_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_ObrFiscal_Pag() As System.String
        Get
            ' The null test runs before GetField, so a null column never reaches the conversion
            ' helper and simply reads as "".
            If Not Me.IsColumnNull("ObrFiscal_Pag") Then
                ' GetField gets both the fields entry and the column name for the same column, and
                ' GetStringAsString turns the stored value into the text handed to the binder.
                Return Me.GetStringAsString(Me.GetField(Me.fields.ObrFiscal_Pag, "ObrFiscal_Pag"))
            Else
                ' Returning "" instead of Nothing means bound controls always get a String. A text
                ' column holding an empty string therefore reads exactly like a null one.
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' VB's = on strings treats Nothing as equal to "", so both s_ObrFiscal_Pag = "" and
            ' s_ObrFiscal_Pag = Nothing take this branch and store a database null.
            If String.Empty = Value Then
                Me.SetColumnNull("ObrFiscal_Pag")
            Else
                ' Text that is not exactly "", such as a single space, skips the null branch. It
                ' is converted by SetStringAsString and written through the typed ObrFiscal_Pag
                ' property.
                Me.ObrFiscal_Pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "2. DataConfDt_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: DataConfDt_Pag (TpDate)."

    '.************************************************************************************************
    ''' <summary>You should not use the DataConfDt_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_DataConfDt_Pag() As System.String
        Get
            ' For date columns the same pairing holds: a null date reads as "" and writing that ""
            ' back keeps it null, so a read-then-write round trip never invents a date.
            If Not Me.IsColumnNull("DataConfDt_Pag") Then
                ' The text format of the date is decided by GetDateTimeAsString, not here, so any
                ' change to how dates appear belongs in that helper.
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataConfDt_Pag, "DataConfDt_Pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Blank input clears the date instead of being parsed, so "" never reaches
            ' SetDateTimeAsString.
            If String.Empty = Value Then
                Me.SetColumnNull("DataConfDt_Pag")
            Else
                ' Non-empty text is parsed by SetDateTimeAsString before reaching the typed
                ' DataConfDt_Pag property. How unparseable text is handled is left to that helper.
                Me.DataConfDt_Pag = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "3. DataConfVl_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: DataConfVl_Pag (TpDate)."

    '.************************************************************************************************
    ''' <summary>You should not use the DataConfVl_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_DataConfVl_Pag() As System.String
        Get
            ' DataConfVl_Pag follows the date pattern: null becomes "", a stored date becomes text
            ' via GetDateTimeAsString.
            If Not Me.IsColumnNull("DataConfVl_Pag") Then
                ' The column name string must match the fields entry passed alongside it. Both
                ' name DataConfVl_Pag here.
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataConfVl_Pag, "DataConfVl_Pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Setting "" is the only way this property nulls the date; there is no separate clear
            ' method.
            If String.Empty = Value Then
                Me.SetColumnNull("DataConfVl_Pag")
            Else
                ' Conversion and assignment happen in one step, so the typed DataConfVl_Pag setter
                ' receives an already parsed value.
                Me.DataConfVl_Pag = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "4. DataConfQdade_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: DataConfQdade_Pag (TpDate)."

    '.************************************************************************************************
    ''' <summary>You should not use the DataConfQdade_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_DataConfQdade_Pag() As System.String
        Get
            ' Same null guard as the other date properties, applied to DataConfQdade_Pag.
            If Not Me.IsColumnNull("DataConfQdade_Pag") Then
                ' Reads DataConfQdade_Pag through GetField and renders it with the date helper.
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataConfQdade_Pag, "DataConfQdade_Pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Example: s_DataConfQdade_Pag = "" nulls the column, while any date text is parsed
            ' below.
            If String.Empty = Value Then
                Me.SetColumnNull("DataConfQdade_Pag")
            Else
                ' The typed DataConfQdade_Pag property is the single place the parsed date is
                ' stored.
                Me.DataConfQdade_Pag = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "5. ObsPag_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: ObsPag_Pag (TpText)."

    '.************************************************************************************************
    ''' <summary>You should not use the ObsPag_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_ObsPag_Pag() As System.String
        Get
            ' ObsPag_Pag is text, so null and a stored empty string both come back as "".
            If Not Me.IsColumnNull("ObsPag_Pag") Then
                ' GetStringAsString produces the returned text from the raw field value.
                Return Me.GetStringAsString(Me.GetField(Me.fields.ObsPag_Pag, "ObsPag_Pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Consequence of the shared "" rule: if ObsPag_Pag held an empty string, reading it
            ' gives "" and writing that back turns it into null.
            If String.Empty = Value Then
                Me.SetColumnNull("ObsPag_Pag")
            Else
                ' Non-empty text goes through SetStringAsString before being assigned to the typed
                ' ObsPag_Pag property.
                Me.ObsPag_Pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "6. ObsEntreg_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: ObsEntreg_Pag (TpText)."

    '.************************************************************************************************
    ''' <summary>You should not use the ObsEntreg_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_ObsEntreg_Pag() As System.String
        Get
            ' Null guard for ObsEntreg_Pag; only a non-null value is fetched.
            If Not Me.IsColumnNull("ObsEntreg_Pag") Then
                ' Text column read, converted by GetStringAsString.
                Return Me.GetStringAsString(Me.GetField(Me.fields.ObsEntreg_Pag, "ObsEntreg_Pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' "" or Nothing nulls ObsEntreg_Pag; anything else is stored as text.
            If String.Empty = Value Then
                Me.SetColumnNull("ObsEntreg_Pag")
            Else
                Me.ObsEntreg_Pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "7. DtDocFisc_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: DtDocFisc_Pag (TpDate)."

    '.************************************************************************************************
    ''' <summary>You should not use the DtDocFisc_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_DtDocFisc_Pag() As System.String
        Get
            ' DtDocFisc_Pag is a date column and uses the same null-to-"" rule on read.
            If Not Me.IsColumnNull("DtDocFisc_Pag") Then
                ' Date value rendered by GetDateTimeAsString for binding.
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DtDocFisc_Pag, "DtDocFisc_Pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Empty input means no date: the column is set to null rather than parsed.
            If String.Empty = Value Then
                Me.SetColumnNull("DtDocFisc_Pag")
            Else
                ' Text is parsed into a date by SetDateTimeAsString, then assigned to
                ' DtDocFisc_Pag.
                Me.DtDocFisc_Pag = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "8. NumFiscal_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: NumFiscal_Pag (TpText)."

    '.************************************************************************************************
    ''' <summary>You should not use the NumFiscal_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_NumFiscal_Pag() As System.String
        Get
            ' NumFiscal_Pag is stored as text even though its value may look numeric, so it goes
            ' through the string helpers.
            If Not Me.IsColumnNull("NumFiscal_Pag") Then
                Return Me.GetStringAsString(Me.GetField(Me.fields.NumFiscal_Pag, "NumFiscal_Pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Only exact "" or Nothing nulls NumFiscal_Pag.
            If String.Empty = Value Then
                Me.SetColumnNull("NumFiscal_Pag")
            Else
                ' The value is kept as text via SetStringAsString, not parsed as a number.
                Me.NumFiscal_Pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "9. NumCot_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: NumCot_Pag (TpNumericInteger)."

    '.************************************************************************************************
    ''' <summary>You should not use the NumCot_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_NumCot_Pag() As System.String
        Get
            ' NumCot_Pag is an integer column; null reads as "", not "0".
            If Not Me.IsColumnNull("NumCot_Pag") Then
                ' GetIntegerAsString renders the stored integer as text.
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumCot_Pag, "NumCot_Pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Worked case: "" stores null while "0" skips this branch and is parsed, so zero and
            ' null stay distinct values.
            If String.Empty = Value Then
                Me.SetColumnNull("NumCot_Pag")
            Else
                ' SetIntegerAsString converts the text to the integer assigned to NumCot_Pag.
                ' Range and format checks belong to that helper.
                Me.NumCot_Pag = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "10. EndEntr_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: EndEntr_Pag (TpText)."

    '.************************************************************************************************
    ''' <summary>You should not use the EndEntr_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_EndEntr_Pag() As System.String
        Get
            ' EndEntr_Pag text column, null shown as "".
            If Not Me.IsColumnNull("EndEntr_Pag") Then
                Return Me.GetStringAsString(Me.GetField(Me.fields.EndEntr_Pag, "EndEntr_Pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Empty input nulls EndEntr_Pag; other text goes to SetStringAsString.
            If String.Empty = Value Then
                Me.SetColumnNull("EndEntr_Pag")
            Else
                Me.EndEntr_Pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "11. Endpag_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: Endpag_Pag (TpText)."

    '.************************************************************************************************
    ''' <summary>You should not use the Endpag_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_Endpag_Pag() As System.String
        Get
            ' Endpag_Pag text column with the same null guard.
            If Not Me.IsColumnNull("Endpag_Pag") Then
                Return Me.GetStringAsString(Me.GetField(Me.fields.Endpag_Pag, "Endpag_Pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' "" or Nothing sets Endpag_Pag to null.
            If String.Empty = Value Then
                Me.SetColumnNull("Endpag_Pag")
            Else
                Me.Endpag_Pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "12. CodMed_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: CodMed_Pag (TpNumericInteger)."

    '.************************************************************************************************
    ''' <summary>You should not use the CodMed_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_CodMed_Pag() As System.String
        Get
            ' CodMed_Pag integer column; null reads as "".
            If Not Me.IsColumnNull("CodMed_Pag") Then
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.CodMed_Pag, "CodMed_Pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Only "" nulls CodMed_Pag. A value of "0" is stored as the integer zero.
            If String.Empty = Value Then
                Me.SetColumnNull("CodMed_Pag")
            Else
                ' Text is parsed by SetIntegerAsString and assigned to the typed CodMed_Pag.
                Me.CodMed_Pag = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "13. Contrato_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: Contrato_Pag (TpNumericInteger)."

    '.************************************************************************************************
    ''' <summary>You should not use the Contrato_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_Contrato_Pag() As System.String
        Get
            ' Integer column Contrato_Pag, null guarded as in the others.
            If Not Me.IsColumnNull("Contrato_Pag") Then
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.Contrato_Pag, "Contrato_Pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' "" stores null in Contrato_Pag; numeric text is parsed below.
            If String.Empty = Value Then
                Me.SetColumnNull("Contrato_Pag")
            Else
                Me.Contrato_Pag = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "14. EmpPaga_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: EmpPaga_Pag (TpNumericInteger)."

    '.************************************************************************************************
    ''' <summary>You should not use the EmpPaga_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_EmpPaga_Pag() As System.String
        Get
            ' EmpPaga_Pag integer column; null becomes "".
            If Not Me.IsColumnNull("EmpPaga_Pag") Then
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.EmpPaga_Pag, "EmpPaga_Pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Empty input clears EmpPaga_Pag to null.
            If String.Empty = Value Then
                Me.SetColumnNull("EmpPaga_Pag")
            Else
                Me.EmpPaga_Pag = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "15. EmpFatura_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: EmpFatura_Pag (TpNumericInteger)."

    '.************************************************************************************************
    ''' <summary>You should not use the EmpFatura_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_EmpFatura_Pag() As System.String
        Get
            ' EmpFatura_Pag integer column, same null-to-"" read rule.
            If Not Me.IsColumnNull("EmpFatura_Pag") Then
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.EmpFatura_Pag, "EmpFatura_Pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' "" nulls EmpFatura_Pag, keeping it distinct from a stored 0.
            If String.Empty = Value Then
                Me.SetColumnNull("EmpFatura_Pag")
            Else
                Me.EmpFatura_Pag = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "16. OrdemCompra_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: OrdemCompra_Pag (TpNumericInteger)."

    '.************************************************************************************************
    ''' <summary>You should not use the OrdemCompra_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_OrdemCompra_Pag() As System.String
        Get
            ' OrdemCompra_Pag integer column read with the null guard.
            If Not Me.IsColumnNull("OrdemCompra_Pag") Then
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.OrdemCompra_Pag, "OrdemCompra_Pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Blank text clears OrdemCompra_Pag.
            If String.Empty = Value Then
                Me.SetColumnNull("OrdemCompra_Pag")
            Else
                ' Non-empty text becomes an integer through SetIntegerAsString before assignment.
                Me.OrdemCompra_Pag = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "17. CategProc_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: CategProc_Pag (TpText)."

    '.************************************************************************************************
    ''' <summary>You should not use the CategProc_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_CategProc_Pag() As System.String
        Get
            ' CategProc_Pag text column; null shown as "".
            If Not Me.IsColumnNull("CategProc_Pag") Then
                Return Me.GetStringAsString(Me.GetField(Me.fields.CategProc_Pag, "CategProc_Pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' "" or Nothing nulls CategProc_Pag.
            If String.Empty = Value Then
                Me.SetColumnNull("CategProc_Pag")
            Else
                Me.CategProc_Pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "18. HistLanc_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: HistLanc_Pag (TpText)."

    '.************************************************************************************************
    ''' <summary>You should not use the HistLanc_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_HistLanc_Pag() As System.String
        Get
            ' HistLanc_Pag text column, same null handling.
            If Not Me.IsColumnNull("HistLanc_Pag") Then
                Return Me.GetStringAsString(Me.GetField(Me.fields.HistLanc_Pag, "HistLanc_Pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Empty text sets HistLanc_Pag to null rather than storing an empty string.
            If String.Empty = Value Then
                Me.SetColumnNull("HistLanc_Pag")
            Else
                Me.HistLanc_Pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "19. CategMovFin_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: CategMovFin_Pag (TpText)."

    '.************************************************************************************************
    ''' <summary>You should not use the CategMovFin_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_CategMovFin_Pag() As System.String
        Get
            ' CategMovFin_Pag text column with the null guard.
            If Not Me.IsColumnNull("CategMovFin_Pag") Then
                Return Me.GetStringAsString(Me.GetField(Me.fields.CategMovFin_Pag, "CategMovFin_Pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' "" nulls CategMovFin_Pag; other text is stored via the string helper.
            If String.Empty = Value Then
                Me.SetColumnNull("CategMovFin_Pag")
            Else
                Me.CategMovFin_Pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "20. Anexos_pag : Propriedade da tabela ContasPagas que mapeia a coluna: Anexos_pag (TpByte)."

    '.************************************************************************************************
    ''' <summary>You should not use the Anexos_pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_Anexos_pag() As System.String
        Get
            ' Anexos_pag is a byte column; a null value reads as "" rather than "0".
            If Not Me.IsColumnNull("Anexos_pag") Then
                ' GetByteAsString renders the byte value as text.
                Return Me.GetByteAsString(Me.GetField(Me.fields.Anexos_pag, "Anexos_pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Worked case: "" stores null, while "0" is parsed as a byte value of zero.
            If String.Empty = Value Then
                Me.SetColumnNull("Anexos_pag")
            Else
                ' SetByteAsString converts the text to the byte assigned to Anexos_pag. Values
                ' outside the byte range are that helper's concern.
                Me.Anexos_pag = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "21. NumEnt_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: NumEnt_Pag (TpNumericInteger)."

    '.************************************************************************************************
    ''' <summary>You should not use the NumEnt_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_NumEnt_Pag() As System.String
        Get
            ' NumEnt_Pag integer column; null reads as "".
            If Not Me.IsColumnNull("NumEnt_Pag") Then
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumEnt_Pag, "NumEnt_Pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' "" nulls NumEnt_Pag; numeric text goes to SetIntegerAsString.
            If String.Empty = Value Then
                Me.SetColumnNull("NumEnt_Pag")
            Else
                Me.NumEnt_Pag = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "22. DataVencParc_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: DataVencParc_Pag (TpDate)."

    '.************************************************************************************************
    ''' <summary>You should not use the DataVencParc_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_DataVencParc_Pag() As System.String
        Get
            ' DataVencParc_Pag date column, null becomes "".
            If Not Me.IsColumnNull("DataVencParc_Pag") Then
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataVencParc_Pag, "DataVencParc_Pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Blank input nulls DataVencParc_Pag instead of being parsed as a date.
            If String.Empty = Value Then
                Me.SetColumnNull("DataVencParc_Pag")
            Else
                ' Parsed date text is assigned to the typed DataVencParc_Pag.
                Me.DataVencParc_Pag = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "23. HistLancPago_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: HistLancPago_Pag (TpText)."

    '.************************************************************************************************
    ''' <summary>You should not use the HistLancPago_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_HistLancPago_Pag() As System.String
        Get
            ' HistLancPago_Pag text column with the same null guard.
            If Not Me.IsColumnNull("HistLancPago_Pag") Then
                Return Me.GetStringAsString(Me.GetField(Me.fields.HistLancPago_Pag, "HistLancPago_Pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' "" or Nothing nulls HistLancPago_Pag.
            If String.Empty = Value Then
                Me.SetColumnNull("HistLancPago_Pag")
            Else
                Me.HistLancPago_Pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "24. AutenticaPgtoElet_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: AutenticaPgtoElet_Pag (TpText)."

    '.************************************************************************************************
    ''' <summary>You should not use the AutenticaPgtoElet_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_AutenticaPgtoElet_Pag() As System.String
        Get
            ' AutenticaPgtoElet_Pag text column; null is shown as "".
            If Not Me.IsColumnNull("AutenticaPgtoElet_Pag") Then
                Return Me.GetStringAsString(Me.GetField(Me.fields.AutenticaPgtoElet_Pag, "AutenticaPgtoElet_Pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Empty input sets AutenticaPgtoElet_Pag to null.
            If String.Empty = Value Then
                Me.SetColumnNull("AutenticaPgtoElet_Pag")
            Else
                Me.AutenticaPgtoElet_Pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "25. TipoPagParc_pag : Propriedade da tabela ContasPagas que mapeia a coluna: TipoPagParc_pag (TpText)."

    '.************************************************************************************************
    ''' <summary>You should not use the TipoPagParc_pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_TipoPagParc_pag() As System.String
        Get
            ' TipoPagParc_pag text column read through the string helper when not null.
            If Not Me.IsColumnNull("TipoPagParc_pag") Then
                Return Me.GetStringAsString(Me.GetField(Me.fields.TipoPagParc_pag, "TipoPagParc_pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' "" nulls TipoPagParc_pag; any other text is stored as given to SetStringAsString.
            If String.Empty = Value Then
                Me.SetColumnNull("TipoPagParc_pag")
            Else
                Me.TipoPagParc_pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "26. StatusBoleto_pag : Propriedade da tabela ContasPagas que mapeia a coluna: StatusBoleto_pag (TpByte)."

    '.************************************************************************************************
    ''' <summary>You should not use the StatusBoleto_pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_StatusBoleto_pag() As System.String
        Get
            ' StatusBoleto_pag is a byte column; null reads as "".
            If Not Me.IsColumnNull("StatusBoleto_pag") Then
                Return Me.GetByteAsString(Me.GetField(Me.fields.StatusBoleto_pag, "StatusBoleto_pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' "" stores null, so an unset status is distinct from a status of 0.
            If String.Empty = Value Then
                Me.SetColumnNull("StatusBoleto_pag")
            Else
                ' Text is converted by SetByteAsString before reaching the typed StatusBoleto_pag.
                Me.StatusBoleto_pag = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "27. CodigoBarra_pag : Propriedade da tabela ContasPagas que mapeia a coluna: CodigoBarra_pag (TpText)."

    '.************************************************************************************************
    ''' <summary>You should not use the CodigoBarra_pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_CodigoBarra_pag() As System.String
        Get
            ' CodigoBarra_pag is kept as text, so its digits are not parsed as a number.
            If Not Me.IsColumnNull("CodigoBarra_pag") Then
                Return Me.GetStringAsString(Me.GetField(Me.fields.CodigoBarra_pag, "CodigoBarra_pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' "" or Nothing nulls CodigoBarra_pag.
            If String.Empty = Value Then
                Me.SetColumnNull("CodigoBarra_pag")
            Else
                Me.CodigoBarra_pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "28. NossoNumero_pag : Propriedade da tabela ContasPagas que mapeia a coluna: NossoNumero_pag (TpText)."

    '.************************************************************************************************
    ''' <summary>You should not use the NossoNumero_pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_NossoNumero_pag() As System.String
        Get
            ' NossoNumero_pag text column with the null guard.
            If Not Me.IsColumnNull("NossoNumero_pag") Then
                Return Me.GetStringAsString(Me.GetField(Me.fields.NossoNumero_pag, "NossoNumero_pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Empty input clears NossoNumero_pag to null.
            If String.Empty = Value Then
                Me.SetColumnNull("NossoNumero_pag")
            Else
                Me.NossoNumero_pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "29. DataPag_pag : Propriedade da tabela ContasPagas que mapeia a coluna: DataPag_pag (TpDate)."

    '.************************************************************************************************
    ''' <summary>You should not use the DataPag_pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_DataPag_pag() As System.String
        Get
            ' DataPag_pag date column; null reads as "".
            If Not Me.IsColumnNull("DataPag_pag") Then
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataPag_pag, "DataPag_pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' "" nulls DataPag_pag, so clearing this string removes the date entirely.
            If String.Empty = Value Then
                Me.SetColumnNull("DataPag_pag")
            Else
                ' Date text is parsed by SetDateTimeAsString and stored in DataPag_pag.
                Me.DataPag_pag = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "30. ConvenioConta_pag : Propriedade da tabela ContasPagas que mapeia a coluna: ConvenioConta_pag (TpText)."

    '.************************************************************************************************
    ''' <summary>You should not use the ConvenioConta_pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_ConvenioConta_pag() As System.String
        Get
            ' ConvenioConta_pag text column read with the null guard.
            If Not Me.IsColumnNull("ConvenioConta_pag") Then
                Return Me.GetStringAsString(Me.GetField(Me.fields.ConvenioConta_pag, "ConvenioConta_pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' "" or Nothing nulls ConvenioConta_pag.
            If String.Empty = Value Then
                Me.SetColumnNull("ConvenioConta_pag")
            Else
                Me.ConvenioConta_pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "31. DataAprovEmissao_pag : Propriedade da tabela ContasPagas que mapeia a coluna: DataAprovEmissao_pag (TpDate)."

    '.************************************************************************************************
    ''' <summary>You should not use the DataAprovEmissao_pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_DataAprovEmissao_pag() As System.String
        Get
            ' DataAprovEmissao_pag date column, null shown as "".
            If Not Me.IsColumnNull("DataAprovEmissao_pag") Then
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataAprovEmissao_pag, "DataAprovEmissao_pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Blank input sets DataAprovEmissao_pag to null.
            If String.Empty = Value Then
                Me.SetColumnNull("DataAprovEmissao_pag")
            Else
                ' Parsed date is assigned to the typed DataAprovEmissao_pag.
                Me.DataAprovEmissao_pag = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "32. UsrAprovEmissao_pag : Propriedade da tabela ContasPagas que mapeia a coluna: UsrAprovEmissao_pag (TpText)."

    '.************************************************************************************************
    ''' <summary>You should not use the UsrAprovEmissao_pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_UsrAprovEmissao_pag() As System.String
        Get
            ' UsrAprovEmissao_pag text column with the null guard.
            If Not Me.IsColumnNull("UsrAprovEmissao_pag") Then
                Return Me.GetStringAsString(Me.GetField(Me.fields.UsrAprovEmissao_pag, "UsrAprovEmissao_pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' "" nulls UsrAprovEmissao_pag.
            If String.Empty = Value Then
                Me.SetColumnNull("UsrAprovEmissao_pag")
            Else
                Me.UsrAprovEmissao_pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "33. DataInicioCorrecao_Pag : Propriedade da tabela ContasPagas que mapeia a coluna: DataInicioCorrecao_Pag (TpDate)."

    '.************************************************************************************************
    ''' <summary>You should not use the DataInicioCorrecao_Pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_DataInicioCorrecao_Pag() As System.String
        Get
            ' DataInicioCorrecao_Pag date column; null reads as "".
            If Not Me.IsColumnNull("DataInicioCorrecao_Pag") Then
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataInicioCorrecao_Pag, "DataInicioCorrecao_Pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Empty text clears DataInicioCorrecao_Pag rather than parsing it.
            If String.Empty = Value Then
                Me.SetColumnNull("DataInicioCorrecao_Pag")
            Else
                Me.DataInicioCorrecao_Pag = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "34. IndiceReajuste_pag : Propriedade da tabela ContasPagas que mapeia a coluna: IndiceReajuste_pag (TpText)."

    '.************************************************************************************************
    ''' <summary>You should not use the IndiceReajuste_pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_IndiceReajuste_pag() As System.String
        Get
            ' IndiceReajuste_pag is held as text and uses the string helpers.
            If Not Me.IsColumnNull("IndiceReajuste_pag") Then
                Return Me.GetStringAsString(Me.GetField(Me.fields.IndiceReajuste_pag, "IndiceReajuste_pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' "" or Nothing nulls IndiceReajuste_pag.
            If String.Empty = Value Then
                Me.SetColumnNull("IndiceReajuste_pag")
            Else
                Me.IndiceReajuste_pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "35. EnviadoComoRiscoSacado_pag : Propriedade da tabela ContasPagas que mapeia a coluna: EnviadoComoRiscoSacado_pag (TpBoolean)."

    '.************************************************************************************************
    ''' <summary>You should not use the EnviadoComoRiscoSacado_pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_EnviadoComoRiscoSacado_pag() As System.String
        Get
            ' EnviadoComoRiscoSacado_pag is a boolean column, so it has three readable states: ""
            ' for null plus the two texts GetBooleanAsString produces.
            If Not Me.IsColumnNull("EnviadoComoRiscoSacado_pag") Then
                ' GetBooleanAsString decides the text form of true and false, so the bound text
                ' follows that helper.
                Return Me.GetBooleanAsString(Me.GetField(Me.fields.EnviadoComoRiscoSacado_pag, "EnviadoComoRiscoSacado_pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' "" stores null, which is kept apart from false: an unset flag is not the same as a
            ' false flag.
            If String.Empty = Value Then
                Me.SetColumnNull("EnviadoComoRiscoSacado_pag")
            Else
                ' Non-empty text is interpreted by SetBooleanAsString and assigned to the typed
                ' EnviadoComoRiscoSacado_pag.
                Me.EnviadoComoRiscoSacado_pag = Me.SetBooleanAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "36. CodPesNovoBeneficiario_pag : Propriedade da tabela ContasPagas que mapeia a coluna: CodPesNovoBeneficiario_pag (TpNumericInteger)."

    '.************************************************************************************************
    ''' <summary>You should not use the CodPesNovoBeneficiario_pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_CodPesNovoBeneficiario_pag() As System.String
        Get
            ' CodPesNovoBeneficiario_pag integer column; null reads as "".
            If Not Me.IsColumnNull("CodPesNovoBeneficiario_pag") Then
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.CodPesNovoBeneficiario_pag, "CodPesNovoBeneficiario_pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' "" nulls CodPesNovoBeneficiario_pag; numeric text is parsed by SetIntegerAsString.
            If String.Empty = Value Then
                Me.SetColumnNull("CodPesNovoBeneficiario_pag")
            Else
                Me.CodPesNovoBeneficiario_pag = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "37. PixCopiaCola_pag : Propriedade da tabela ContasPagas que mapeia a coluna: PixCopiaCola_pag (TpText)."

    '.************************************************************************************************
    ''' <summary>You should not use the PixCopiaCola_pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_PixCopiaCola_pag() As System.String
        Get
            ' PixCopiaCola_pag text column with the null guard.
            If Not Me.IsColumnNull("PixCopiaCola_pag") Then
                Return Me.GetStringAsString(Me.GetField(Me.fields.PixCopiaCola_pag, "PixCopiaCola_pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' "" or Nothing nulls PixCopiaCola_pag.
            If String.Empty = Value Then
                Me.SetColumnNull("PixCopiaCola_pag")
            Else
                Me.PixCopiaCola_pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "38. PixTxid_pag : Propriedade da tabela ContasPagas que mapeia a coluna: PixTxid_pag (TpText)."

    '.************************************************************************************************
    ''' <summary>You should not use the PixTxid_pag property unless you are binding to this property.</summary>
    ''' <exclude/>
    Public Overridable Property s_PixTxid_pag() As System.String
        Get
            ' PixTxid_pag text column read through the string helper when present.
            If Not Me.IsColumnNull("PixTxid_pag") Then
                Return Me.GetStringAsString(Me.GetField(Me.fields.PixTxid_pag, "PixTxid_pag"))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Empty input sets PixTxid_pag to null.
            If String.Empty = Value Then
                Me.SetColumnNull("PixTxid_pag")
            Else
                Me.PixTxid_pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Gives the filter clause object for this entity. Callers reach it through this property
    ''' instead of creating one themselves.
    ''' </summary>
    Public ReadOnly Property Where() As _ContasPagas.WhereClause
        Get
            ' Lazy creation: the clause is built only on first access, so an entity never queried
            ' with a filter never allocates one.
            If _whereClause Is Nothing Then
                ' Passing Me binds the clause to this entity instance.
                _whereClause = New _ContasPagas.WhereClause(Me)
            End If

            ' Every later call returns the same instance, so anything set on it stays attached to
            ' this entity between calls.
            Return _whereClause
        End Get
    End Property

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Gives the aggregate clause object for this entity, created on demand like Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As _ContasPagas.AggregateClause
        Get
            ' Created on first access only, and cached in _aggregateClause.
            If _aggregateClause Is Nothing Then
                ' The new clause receives Me, tying it to this entity.
                _aggregateClause = New _ContasPagas.AggregateClause(Me)
            End If

            ' Repeated reads return the same cached clause rather than a fresh one.
            Return _aggregateClause
        End Get
    End Property

#End Region

#Region "_ContasPagas.GetInsertCommand"
    ''' <summary>
    ''' Builds a parameterized INSERT whose column list and placeholders are both derived from the
    ''' parameters CreateParameters adds, so the two always have the same count and order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        ' A new ADO command is created on each call; nothing is shared between inserts.
        Dim cmd As Command = New CommandClass()
        Dim sql As StringBuilder = New StringBuilder()
        Dim values As StringBuilder = New StringBuilder()
        ' adCmdText marks the command text as a SQL statement, which is what the ? placeholders
        ' below require.
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Parameters must exist before the loop, because the column names are read from them.
        CreateParameters(cmd)

        Dim param As Parameter
        ' One pass over the parameters appends a column and a placeholder together. That keeps the
        ' n-th ? matched to the n-th column, since ADO binds ? markers by position, not by name.
        For Each param In cmd.Parameters
            ' Square brackets quote each column name, so names that clash with SQL keywords still
            ' work.
            sql.Append("[")
            ' Every "@" in the parameter name is removed to get the column name, e.g.
            ' "@NumCot_Pag" becomes NumCot_Pag.
            sql.Append(param.Name.Replace("@", ""))
            sql.Append("],")

            ' Each parameter gets one positional marker, with a trailing comma trimmed afterwards.
            values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the final comma. With parameters @A and @B and a
        ' QuerySource of T this yields INSERT INTO [T] ([A],[B]) VALUES (?,?). With no parameters
        ' the length would be -1 and ToString throws ArgumentOutOfRangeException.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sql.ToString(0, sql.Length - 1), values.ToString(0, values.Length - 1))

        ' The command is returned without a connection; the caller supplies one before executing
        ' it.
        Return cmd

    End Function
#End Region

#Region "_ContasPagas.GetUpdate Command"
    ''' <summary>
    ''' Builds the UPDATE command from the same parameter set as the insert, but leaves the SQL text
    ''' to GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Parameters must be created first, since GetSQLUpdate receives the filled collection and
        ' builds the statement from it.
        CreateParameters(cmd)
        ' The statement text comes entirely from GetSQLUpdate, so which columns are set and how
        ' the row is matched are decided there.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function
#End Region

End Class
