' Exposes the columns of a viability record as string properties, so callers can read and write
' values without handling database nulls or typed conversions. Each getter first asks IsColumnNull
' and returns an empty string for a null column. Otherwise it fetches the value through GetField
' with a fields member and the column name, then formats it with a type-specific Get...AsString
' helper. Each setter reverses this path: an empty string clears the column with SetColumnNull,
' and any other text is parsed by the matching Set...AsString helper and assigned to the typed
' property of the same name. The class is partial and MustInherit, so these members join the rest
' of the class and are reached only through a derived entity.
Imports UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _SetViabilidade
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Custom Properties "

    ''' <summary>
    ''' Every property in this region is Overridable, so a derived class can replace the null and
    ''' conversion handling for one column without touching the others.
    ''' </summary>
    Public Overridable Property s_CodEmpree_Set() As String
        Get
            ' The null test runs before GetField, so the converter only sees a column that holds a
            ' value. A null column reads as String.Empty, the same value the setter turns back
            ' into null, so reading and then writing back an untouched value keeps the column
            ' null.
            If IsColumnNull("CodEmpree_Set") Then Return String.Empty
            ' GetField receives both the fields member and the column name literal, and the same
            ' literal appears in IsColumnNull and SetColumnNull; when renaming a column, keep all
            ' of them in the property identical.
            Return Me.GetStringAsString(Me.GetField(fields.CodEmpree_Set, "CodEmpree_Set"))
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, comparing strings with = treats Nothing as equal to an empty
            ' string, so assigning either "" or Nothing clears the column. Any other text, even a
            ' single space, goes to SetStringAsString and then through the typed CodEmpree_Set
            ' property.
            If String.Empty = Value Then SetColumnNull("CodEmpree_Set") Else Me.CodEmpree_Set = Me.SetStringAsString(Value)
        End Set
    End Property

    Public Overridable Property s_Emp_Set() As String
        Get
            If IsColumnNull("Emp_Set") Then Return String.Empty
            ' Emp_Set uses the Short helpers, so setting "12" passes "12" to SetShortAsString and
            ' assigns the result to Emp_Set, and reading it back goes through GetShortAsString.
            Return Me.GetShortAsString(Me.GetField(fields.Emp_Set, "Emp_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("Emp_Set") Else Me.Emp_Set = Me.SetShortAsString(Value)
        End Set
    End Property

    Public Overridable Property s_Status_Set() As String
        Get
            If IsColumnNull("Status_Set") Then Return String.Empty
            ' Status_Set goes through the Byte helpers, not the Integer ones used further down, so
            ' a change to the column's type must change both helper calls here together.
            Return Me.GetByteAsString(Me.GetField(fields.Status_Set, "Status_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("Status_Set") Else Me.Status_Set = Me.SetByteAsString(Value)
        End Set
    End Property

    Public Overridable Property s_DataCad_Set() As String
        Get
            If IsColumnNull("DataCad_Set") Then Return String.Empty
            ' The text read here is whatever GetDateTimeAsString produces; SetDateTimeAsString
            ' must accept that same text for a read-then-write round trip to leave the date
            ' unchanged.
            Return Me.GetDateTimeAsString(Me.GetField(fields.DataCad_Set, "DataCad_Set"))
        End Get
        Set(ByVal Value As String)
            ' A date is cleared only by passing an empty string, so the column goes to null rather
            ' than to some minimum date.
            If String.Empty = Value Then SetColumnNull("DataCad_Set") Else Me.DataCad_Set = Me.SetDateTimeAsString(Value)
        End Set
    End Property

    Public Overridable Property s_UsrCad_Set() As String
        Get
            If IsColumnNull("UsrCad_Set") Then Return String.Empty
            ' Same String helper pair as s_CodEmpree_Set, with the same treatment of empty text
            ' and Nothing as null.
            Return Me.GetStringAsString(Me.GetField(fields.UsrCad_Set, "UsrCad_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("UsrCad_Set") Else Me.UsrCad_Set = Me.SetStringAsString(Value)
        End Set
    End Property

    Public Overridable Property s_DataAprov_Set() As String
        Get
            ' An unset approval date reads as an empty string, so comparing s_DataAprov_Set with
            ' String.Empty tells a caller whether the column is null.
            If IsColumnNull("DataAprov_Set") Then Return String.Empty
            Return Me.GetDateTimeAsString(Me.GetField(fields.DataAprov_Set, "DataAprov_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("DataAprov_Set") Else Me.DataAprov_Set = Me.SetDateTimeAsString(Value)
        End Set
    End Property

    Public Overridable Property s_UsrAprov_Set() As String
        Get
            If IsColumnNull("UsrAprov_Set") Then Return String.Empty
            ' Uses the String helpers, like s_UsrCad_Set, but reads and writes its own column;
            ' setting one leaves the other as it was.
            Return Me.GetStringAsString(Me.GetField(fields.UsrAprov_Set, "UsrAprov_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("UsrAprov_Set") Else Me.UsrAprov_Set = Me.SetStringAsString(Value)
        End Set
    End Property

    Public Overridable Property s_DtInicio_Set() As String
        Get
            If IsColumnNull("DtInicio_Set") Then Return String.Empty
            ' DtInicio_Set and DtFim_Set below are converted independently, and nothing here
            ' checks that the end date comes after the start date; any ordering rule has to be
            ' enforced by the caller.
            Return Me.GetDateTimeAsString(Me.GetField(fields.DtInicio_Set, "DtInicio_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("DtInicio_Set") Else Me.DtInicio_Set = Me.SetDateTimeAsString(Value)
        End Set
    End Property

    Public Overridable Property s_DtFim_Set() As String
        Get
            If IsColumnNull("DtFim_Set") Then Return String.Empty
            Return Me.GetDateTimeAsString(Me.GetField(fields.DtFim_Set, "DtFim_Set"))
        End Get
        Set(ByVal Value As String)
            ' Passing an empty string clears only the end date; the start date keeps its value.
            If String.Empty = Value Then SetColumnNull("DtFim_Set") Else Me.DtFim_Set = Me.SetDateTimeAsString(Value)
        End Set
    End Property

    Public Overridable Property s_Anexos_Set() As String
        Get
            If IsColumnNull("Anexos_Set") Then Return String.Empty
            ' Another Byte column, handled like s_Status_Set.
            Return Me.GetByteAsString(Me.GetField(fields.Anexos_Set, "Anexos_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("Anexos_Set") Else Me.Anexos_Set = Me.SetByteAsString(Value)
        End Set
    End Property

    Public Overridable Property s_PorcPerm_set() As String
        Get
            ' This column name ends in a lowercase "_set", matching the fields member PorcPerm_set
            ' and the typed property, unlike the "_Set" suffix of the others; a rename must keep
            ' all of them in step.
            If IsColumnNull("PorcPerm_set") Then Return String.Empty
            ' Double columns read and write through GetDoubleAsString and SetDoubleAsString, so
            ' those helpers decide the decimal separator and any rounding; the same pair serves
            ' each Double property that follows.
            Return Me.GetDoubleAsString(Me.GetField(fields.PorcPerm_set, "PorcPerm_set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("PorcPerm_set") Else Me.PorcPerm_set = Me.SetDoubleAsString(Value)
        End Set
    End Property

    Public Overridable Property s_VGV_Set() As String
        Get
            If IsColumnNull("VGV_Set") Then Return String.Empty
            Return Me.GetDoubleAsString(Me.GetField(fields.VGV_Set, "VGV_Set"))
        End Get
        Set(ByVal Value As String)
            ' Writing "" stores null rather than zero, so a value never entered stays distinct
            ' from one entered as 0.
            If String.Empty = Value Then SetColumnNull("VGV_Set") Else Me.VGV_Set = Me.SetDoubleAsString(Value)
        End Set
    End Property

    Public Overridable Property s_VGVLiq_Set() As String
        Get
            If IsColumnNull("VGVLiq_Set") Then Return String.Empty
            Return Me.GetDoubleAsString(Me.GetField(fields.VGVLiq_Set, "VGVLiq_Set"))
        End Get
        Set(ByVal Value As String)
            ' s_VGV_Set and s_VGVLiq_Set are separate columns; nothing here derives one from the
            ' other, so each has to be set on its own.
            If String.Empty = Value Then SetColumnNull("VGVLiq_Set") Else Me.VGVLiq_Set = Me.SetDoubleAsString(Value)
        End Set
    End Property

    Public Overridable Property s_Tir_Set() As String
        Get
            If IsColumnNull("Tir_Set") Then Return String.Empty
            ' Tir_Set, MTir_Set and their yearly counterparts further down are independent Double
            ' columns with no conversion between them in this class.
            Return Me.GetDoubleAsString(Me.GetField(fields.Tir_Set, "Tir_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("Tir_Set") Else Me.Tir_Set = Me.SetDoubleAsString(Value)
        End Set
    End Property

    Public Overridable Property s_MTir_Set() As String
        Get
            If IsColumnNull("MTir_Set") Then Return String.Empty
            Return Me.GetDoubleAsString(Me.GetField(fields.MTir_Set, "MTir_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("MTir_Set") Else Me.MTir_Set = Me.SetDoubleAsString(Value)
        End Set
    End Property

    Public Overridable Property s_TxAtratividade_Set() As String
        Get
            If IsColumnNull("TxAtratividade_Set") Then Return String.Empty
            Return Me.GetDoubleAsString(Me.GetField(fields.TxAtratividade_Set, "TxAtratividade_Set"))
        End Get
        Set(ByVal Value As String)
            ' s_TxAtratividade_Set and s_TxReinvestimento_Set below use the same Double helpers,
            ' so a rate is stored in whatever form the caller's text gives, with no scaling here.
            If String.Empty = Value Then SetColumnNull("TxAtratividade_Set") Else Me.TxAtratividade_Set = Me.SetDoubleAsString(Value)
        End Set
    End Property

    Public Overridable Property s_TxReinvestimento_Set() As String
        Get
            If IsColumnNull("TxReinvestimento_Set") Then Return String.Empty
            Return Me.GetDoubleAsString(Me.GetField(fields.TxReinvestimento_Set, "TxReinvestimento_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("TxReinvestimento_Set") Else Me.TxReinvestimento_Set = Me.SetDoubleAsString(Value)
        End Set
    End Property

    Public Overridable Property s_MargemLiq_Set() As String
        Get
            If IsColumnNull("MargemLiq_Set") Then Return String.Empty
            Return Me.GetDoubleAsString(Me.GetField(fields.MargemLiq_Set, "MargemLiq_Set"))
        End Get
        Set(ByVal Value As String)
            ' MargemLiq_Set and ValMargemLiq_Set further down are separate columns; writing one
            ' does not recompute the other.
            If String.Empty = Value Then SetColumnNull("MargemLiq_Set") Else Me.MargemLiq_Set = Me.SetDoubleAsString(Value)
        End Set
    End Property

    Public Overridable Property s_ExpMax_Set() As String
        Get
            If IsColumnNull("ExpMax_Set") Then Return String.Empty
            Return Me.GetDoubleAsString(Me.GetField(fields.ExpMax_Set, "ExpMax_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("ExpMax_Set") Else Me.ExpMax_Set = Me.SetDoubleAsString(Value)
        End Set
    End Property

    Public Overridable Property s_VPL_Set() As String
        Get
            If IsColumnNull("VPL_Set") Then Return String.Empty
            ' Same Double handling as the columns above; an empty string clears VPL_Set.
            Return Me.GetDoubleAsString(Me.GetField(fields.VPL_Set, "VPL_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("VPL_Set") Else Me.VPL_Set = Me.SetDoubleAsString(Value)
        End Set
    End Property

    Public Overridable Property s_PayBack_Set() As String
        Get
            If IsColumnNull("PayBack_Set") Then Return String.Empty
            ' PayBack_Set is held as a Short while PayBackMes_Set below is a DateTime; the two are
            ' stored and converted separately, so setting one does not update the other.
            Return Me.GetShortAsString(Me.GetField(fields.PayBack_Set, "PayBack_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("PayBack_Set") Else Me.PayBack_Set = Me.SetShortAsString(Value)
        End Set
    End Property

    Public Overridable Property s_PayBackMes_Set() As String
        Get
            If IsColumnNull("PayBackMes_Set") Then Return String.Empty
            Return Me.GetDateTimeAsString(Me.GetField(fields.PayBackMes_Set, "PayBackMes_Set"))
        End Get
        Set(ByVal Value As String)
            ' Uses the DateTime helpers even though its neighbour uses a number, so it accepts
            ' date text, not a count.
            If String.Empty = Value Then SetColumnNull("PayBackMes_Set") Else Me.PayBackMes_Set = Me.SetDateTimeAsString(Value)
        End Set
    End Property

    Public Overridable Property s_ValMargemLiq_Set() As String
        Get
            If IsColumnNull("ValMargemLiq_Set") Then Return String.Empty
            Return Me.GetDoubleAsString(Me.GetField(fields.ValMargemLiq_Set, "ValMargemLiq_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("ValMargemLiq_Set") Else Me.ValMargemLiq_Set = Me.SetDoubleAsString(Value)
        End Set
    End Property

    Public Overridable Property s_TirAno_Set() As String
        Get
            If IsColumnNull("TirAno_Set") Then Return String.Empty
            ' Counterpart of s_Tir_Set in its own column; nothing here derives one from the other.
            Return Me.GetDoubleAsString(Me.GetField(fields.TirAno_Set, "TirAno_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("TirAno_Set") Else Me.TirAno_Set = Me.SetDoubleAsString(Value)
        End Set
    End Property

    Public Overridable Property s_MTirAno_Set() As String
        Get
            If IsColumnNull("MTirAno_Set") Then Return String.Empty
            Return Me.GetDoubleAsString(Me.GetField(fields.MTirAno_Set, "MTirAno_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("MTirAno_Set") Else Me.MTirAno_Set = Me.SetDoubleAsString(Value)
        End Set
    End Property

    Public Overridable Property s_MargemLiqCustoTotal_Set() As String
        Get
            If IsColumnNull("MargemLiqCustoTotal_Set") Then Return String.Empty
            ' s_MargemLiqCustoTotal_Set and s_MargemLiqVGVLiq_Set are stored independently of
            ' s_MargemLiq_Set.
            Return Me.GetDoubleAsString(Me.GetField(fields.MargemLiqCustoTotal_Set, "MargemLiqCustoTotal_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("MargemLiqCustoTotal_Set") Else Me.MargemLiqCustoTotal_Set = Me.SetDoubleAsString(Value)
        End Set
    End Property

    Public Overridable Property s_MargemLiqVGVLiq_Set() As String
        Get
            If IsColumnNull("MargemLiqVGVLiq_Set") Then Return String.Empty
            Return Me.GetDoubleAsString(Me.GetField(fields.MargemLiqVGVLiq_Set, "MargemLiqVGVLiq_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("MargemLiqVGVLiq_Set") Else Me.MargemLiqVGVLiq_Set = Me.SetDoubleAsString(Value)
        End Set
    End Property

    Public Overridable Property s_TxFinanciamento_Set() As String
        Get
            If IsColumnNull("TxFinanciamento_Set") Then Return String.Empty
            Return Me.GetDoubleAsString(Me.GetField(fields.TxFinanciamento_Set, "TxFinanciamento_Set"))
        End Get
        Set(ByVal Value As String)
            ' Uses the Double helpers, so an empty string clears it and any other text is parsed
            ' by SetDoubleAsString.
            If String.Empty = Value Then SetColumnNull("TxFinanciamento_Set") Else Me.TxFinanciamento_Set = Me.SetDoubleAsString(Value)
        End Set
    End Property

    Public Overridable Property s_TxInadimplencia_Set() As String
        Get
            If IsColumnNull("TxInadimplencia_Set") Then Return String.Empty
            Return Me.GetDoubleAsString(Me.GetField(fields.TxInadimplencia_Set, "TxInadimplencia_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("TxInadimplencia_Set") Else Me.TxInadimplencia_Set = Me.SetDoubleAsString(Value)
        End Set
    End Property

    Public Overridable Property s_NumMesRecup_Set() As String
        Get
            If IsColumnNull("NumMesRecup_Set") Then Return String.Empty
            ' From here several columns use the Integer helpers: writing "36" calls
            ' SetIntegerAsString("36") and assigns the result to NumMesRecup_Set, and writing ""
            ' stores null instead of zero.
            Return Me.GetIntegerAsString(Me.GetField(fields.NumMesRecup_Set, "NumMesRecup_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("NumMesRecup_Set") Else Me.NumMesRecup_Set = Me.SetIntegerAsString(Value)
        End Set
    End Property

    Public Overridable Property s_CategRecInad_Set() As String
        Get
            If IsColumnNull("CategRecInad_Set") Then Return String.Empty
            Return Me.GetIntegerAsString(Me.GetField(fields.CategRecInad_Set, "CategRecInad_Set"))
        End Get
        Set(ByVal Value As String)
            ' s_CategRecInad_Set, s_CategDespInad_Set and s_ModVendaInad_Set below each hold an
            ' Integer and are cleared on their own by an empty string.
            If String.Empty = Value Then SetColumnNull("CategRecInad_Set") Else Me.CategRecInad_Set = Me.SetIntegerAsString(Value)
        End Set
    End Property

    Public Overridable Property s_CategDespInad_Set() As String
        Get
            If IsColumnNull("CategDespInad_Set") Then Return String.Empty
            Return Me.GetIntegerAsString(Me.GetField(fields.CategDespInad_Set, "CategDespInad_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("CategDespInad_Set") Else Me.CategDespInad_Set = Me.SetIntegerAsString(Value)
        End Set
    End Property

    Public Overridable Property s_ModVendaInad_Set() As String
        Get
            If IsColumnNull("ModVendaInad_Set") Then Return String.Empty
            Return Me.GetIntegerAsString(Me.GetField(fields.ModVendaInad_Set, "ModVendaInad_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("ModVendaInad_Set") Else Me.ModVendaInad_Set = Me.SetIntegerAsString(Value)
        End Set
    End Property

    Public Overridable Property s_CategPermuta_Set() As String
        Get
            If IsColumnNull("CategPermuta_Set") Then Return String.Empty
            Return Me.GetIntegerAsString(Me.GetField(fields.CategPermuta_Set, "CategPermuta_Set"))
        End Get
        Set(ByVal Value As String)
            ' Integer column like the ones above; a null column reads as an empty string, not "0".
            If String.Empty = Value Then SetColumnNull("CategPermuta_Set") Else Me.CategPermuta_Set = Me.SetIntegerAsString(Value)
        End Set
    End Property

    Public Overridable Property s_BasCalcPermuta_Set() As String
        Get
            If IsColumnNull("BasCalcPermuta_Set") Then Return String.Empty
            Return Me.GetByteAsString(Me.GetField(fields.BasCalcPermuta_Set, "BasCalcPermuta_Set"))
        End Get
        Set(ByVal Value As String)
            ' The one Byte column in this group of properties; it uses the same helpers as
            ' s_Status_Set.
            If String.Empty = Value Then SetColumnNull("BasCalcPermuta_Set") Else Me.BasCalcPermuta_Set = Me.SetByteAsString(Value)
        End Set
    End Property

    Public Overridable Property s_LimitePermuta_Set() As String
        Get
            If IsColumnNull("LimitePermuta_Set") Then Return String.Empty
            Return Me.GetDoubleAsString(Me.GetField(fields.LimitePermuta_Set, "LimitePermuta_Set"))
        End Get
        Set(ByVal Value As String)
            ' Uses the Double helpers, while s_MesInicioPermuta_Set below uses the Integer ones,
            ' so the two accept differently formatted text.
            If String.Empty = Value Then SetColumnNull("LimitePermuta_Set") Else Me.LimitePermuta_Set = Me.SetDoubleAsString(Value)
        End Set
    End Property

    Public Overridable Property s_MesInicioPermuta_Set() As String
        Get
            If IsColumnNull("MesInicioPermuta_Set") Then Return String.Empty
            Return Me.GetIntegerAsString(Me.GetField(fields.MesInicioPermuta_Set, "MesInicioPermuta_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("MesInicioPermuta_Set") Else Me.MesInicioPermuta_Set = Me.SetIntegerAsString(Value)
        End Set
    End Property

    Public Overridable Property s_InicioPermPayBack_Set() As String
        Get
            If IsColumnNull("InicioPermPayBack_Set") Then Return String.Empty
            ' Boolean columns are exposed as text too. GetBooleanAsString produces the true and
            ' false strings, and SetBooleanAsString decides which strings it accepts, so callers
            ' should write back the text they read rather than their own spelling.
            Return Me.GetBooleanAsString(Me.GetField(fields.InicioPermPayBack_Set, "InicioPermPayBack_Set"))
        End Get
        Set(ByVal Value As String)
            ' An empty string gives a null column, a third state beside true and false, so an
            ' unset flag is distinct from one set to false.
            If String.Empty = Value Then SetColumnNull("InicioPermPayBack_Set") Else Me.InicioPermPayBack_Set = Me.SetBooleanAsString(Value)
        End Set
    End Property

    Public Overridable Property s_NumParcPermuta_Set() As String
        Get
            If IsColumnNull("NumParcPermuta_Set") Then Return String.Empty
            Return Me.GetIntegerAsString(Me.GetField(fields.NumParcPermuta_Set, "NumParcPermuta_Set"))
        End Get
        Set(ByVal Value As String)
            ' Integer column, converted like s_NumMesRecup_Set.
            If String.Empty = Value Then SetColumnNull("NumParcPermuta_Set") Else Me.NumParcPermuta_Set = Me.SetIntegerAsString(Value)
        End Set
    End Property

    Public Overridable Property s_BCalcPermInicioPagto_Set() As String
        Get
            If IsColumnNull("BCalcPermInicioPagto_Set") Then Return String.Empty
            ' Boolean column with the same three states as s_InicioPermPayBack_Set: true, false,
            ' or null for an empty string.
            Return Me.GetBooleanAsString(Me.GetField(fields.BCalcPermInicioPagto_Set, "BCalcPermInicioPagto_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("BCalcPermInicioPagto_Set") Else Me.BCalcPermInicioPagto_Set = Me.SetBooleanAsString(Value)
        End Set
    End Property

    Public Overridable Property s_TaxaAdmPerFisica_Set() As String
        Get
            If IsColumnNull("TaxaAdmPerFisica_Set") Then Return String.Empty
            ' The last Double column, handled by the same pair as the others; an empty string
            ' clears it.
            Return Me.GetDoubleAsString(Me.GetField(fields.TaxaAdmPerFisica_Set, "TaxaAdmPerFisica_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("TaxaAdmPerFisica_Set") Else Me.TaxaAdmPerFisica_Set = Me.SetDoubleAsString(Value)
        End Set
    End Property

#End Region

End Class
