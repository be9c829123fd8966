' Exposes the record's _PDFunc columns as overridable String properties, layered over typed column
' properties and field helpers that come from SqlClientEntity or from other parts of this partial
' class. Every getter first asks IsColumnNull and returns String.Empty for a null column.
' Otherwise it reads the value through GetField and formats it with a Get…AsString helper chosen
' by the column's storage type. Every setter does the reverse: empty input clears the column with
' SetColumnNull, and any other text is converted by the matching Set…AsString helper and assigned
' to the typed property of the same column. The class is MustInherit, so these members are reached
' through a derived entity type.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Imports UAUADODB

Partial Public MustInherit Class _HistoricoProvDescFunc
    Inherits Talledex.UAU.DAL.SqlClientEntity


#Region " Aliases for Base Properties "
    ''' <summary>
    ''' A byte-backed column read and written as text. The literal "Rescisao_PDFunc" appears three
    ''' times here alongside fields.Rescisao_PDFunc, and all four must name the same column. If one
    ''' drifts, the null check, the read and the clear would act on different columns.
    ''' </summary>
    Public Overridable Property s_Rescisao_PDFunc() As String
        Get
            ' The null test runs before GetField, so the conversion helper is never handed a
            ' database null and the caller sees String.Empty instead.
            If IsColumnNull("Rescisao_PDFunc") Then Return String.Empty
            ' GetField receives both the fields member and the column name. The value it selects
            ' is turned into text by GetByteAsString.
            Return GetByteAsString(GetField(fields.Rescisao_PDFunc, "Rescisao_PDFunc"))
        End Get
        Set(ByVal Value As String)
            ' Both statements after Then belong to the single-line If, so Return runs only on
            ' empty input. VB string equality treats Nothing as equal to String.Empty, so
            ' assigning Nothing also clears the column. A single space is not empty and goes on to
            ' the conversion instead.
            If String.Empty = Value Then SetColumnNull("Rescisao_PDFunc") : Return
            ' The typed property receives whatever SetByteAsString makes of the text, so how
            ' malformed input is treated is entirely that helper's rule.
            Rescisao_PDFunc = SetByteAsString(Value)
        End Set
    End Property
    ''' <summary>
    ''' A string-backed column that still cannot hold an empty string. The setter turns "" into a
    ''' null column, and the getter turns null back into "". For example, after s_Irrf_PDFunc = "" a
    ''' read returns "" while the column is null.
    ''' </summary>
    Public Overridable Property s_Irrf_PDFunc() As String
        Get
            If IsColumnNull("Irrf_PDFunc") Then Return String.Empty
            ' GetStringAsString is used here instead of the byte helper because this column's
            ' typed property is string-based. The null-to-empty rule is the same.
            Return GetStringAsString(GetField(fields.Irrf_PDFunc, "Irrf_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("Irrf_PDFunc") : Return
            Irrf_PDFunc = SetStringAsString(Value)
        End Set
    End Property
    Public Overridable Property s_Inss_PDFunc() As String
        Get
            If IsColumnNull("Inss_PDFunc") Then Return String.Empty
            Return GetStringAsString(GetField(fields.Inss_PDFunc, "Inss_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("Inss_PDFunc") : Return
            Inss_PDFunc = SetStringAsString(Value)
        End Set
    End Property
    Public Overridable Property s_Fgts_PDFunc() As String
        Get
            If IsColumnNull("Fgts_PDFunc") Then Return String.Empty
            Return GetStringAsString(GetField(fields.Fgts_PDFunc, "Fgts_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("Fgts_PDFunc") : Return
            Fgts_PDFunc = SetStringAsString(Value)
        End Set
    End Property
    ''' <summary>
    ''' Another byte-backed column with the same pattern as s_Rescisao_PDFunc. The Get/Set helper
    ''' pair must match the typed property DecTerceiro_PDFunc, or the assignment in the setter would
    ''' not compile.
    ''' </summary>
    Public Overridable Property s_DecTerceiro_PDFunc() As String
        Get
            If IsColumnNull("DecTerceiro_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.DecTerceiro_PDFunc, "DecTerceiro_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("DecTerceiro_PDFunc") : Return
            DecTerceiro_PDFunc = SetByteAsString(Value)
        End Set
    End Property
    Public Overridable Property s_Ferias_PDFunc() As String
        Get
            If IsColumnNull("Ferias_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.Ferias_PDFunc, "Ferias_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("Ferias_PDFunc") : Return
            Ferias_PDFunc = SetByteAsString(Value)
        End Set
    End Property
    Public Overridable Property s_PensaoAl_PDFunc() As String
        Get
            If IsColumnNull("PensaoAl_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.PensaoAl_PDFunc, "PensaoAl_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("PensaoAl_PDFunc") : Return
            PensaoAl_PDFunc = SetByteAsString(Value)
        End Set
    End Property
    Public Overridable Property s_ContSindical_PDFunc() As String
        Get
            If IsColumnNull("ContSindical_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.ContSindical_PDFunc, "ContSindical_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("ContSindical_PDFunc") : Return
            ContSindical_PDFunc = SetByteAsString(Value)
        End Set
    End Property
    Public Overridable Property s_BaseAdtoQuinz_PDFunc() As String
        Get
            If IsColumnNull("BaseAdtoQuinz_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.BaseAdtoQuinz_PDFunc, "BaseAdtoQuinz_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("BaseAdtoQuinz_PDFunc") : Return
            BaseAdtoQuinz_PDFunc = SetByteAsString(Value)
        End Set
    End Property
    Public Overridable Property s_AtInat_PDFunc() As String
        Get
            If IsColumnNull("AtInat_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.AtInat_PDFunc, "AtInat_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("AtInat_PDFunc") : Return
            AtInat_PDFunc = SetByteAsString(Value)
        End Set
    End Property
    Public Overridable Property s_VerbaIrrf_PDFunc() As String
        Get
            If IsColumnNull("VerbaIrrf_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.VerbaIrrf_PDFunc, "VerbaIrrf_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("VerbaIrrf_PDFunc") : Return
            VerbaIrrf_PDFunc = SetByteAsString(Value)
        End Set
    End Property
    Public Overridable Property s_VerbaDec_PDFunc() As String
        Get
            If IsColumnNull("VerbaDec_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.VerbaDec_PDFunc, "VerbaDec_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("VerbaDec_PDFunc") : Return
            VerbaDec_PDFunc = SetByteAsString(Value)
        End Set
    End Property
    Public Overridable Property s_VerbaInss_PDFunc() As String
        Get
            If IsColumnNull("VerbaInss_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.VerbaInss_PDFunc, "VerbaInss_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("VerbaInss_PDFunc") : Return
            VerbaInss_PDFunc = SetByteAsString(Value)
        End Set
    End Property
    Public Overridable Property s_Fixo_PDFunc() As String
        Get
            If IsColumnNull("Fixo_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.Fixo_PDFunc, "Fixo_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("Fixo_PDFunc") : Return
            Fixo_PDFunc = SetByteAsString(Value)
        End Set
    End Property
    ''' <summary>
    ''' The first double-backed column. A numeric zero is a real stored value and reads back as text
    ''' through GetDoubleAsString, while only a null column reads as String.Empty. Callers can
    ''' therefore tell zero from missing by checking for empty.
    ''' </summary>
    Public Overridable Property s_ValorLimite_PDFunc() As String
        Get
            If IsColumnNull("ValorLimite_PDFunc") Then Return String.Empty
            ' GetDoubleAsString decides the text form of the number, including any decimal
            ' separator. Code that parses this string back should use the same helper family
            ' rather than its own parsing.
            Return GetDoubleAsString(GetField(fields.ValorLimite_PDFunc, "ValorLimite_PDFunc"))
        End Get
        Set(ByVal Value As String)
            ' To clear the limit, callers pass an empty string. Passing "0" stores zero instead of
            ' null.
            If String.Empty = Value Then SetColumnNull("ValorLimite_PDFunc") : Return
            ValorLimite_PDFunc = SetDoubleAsString(Value)
        End Set
    End Property
    Public Overridable Property s_ValorExterno_PDFunc() As String
        Get
            If IsColumnNull("ValorExterno_PDFunc") Then Return String.Empty
            Return GetDoubleAsString(GetField(fields.ValorExterno_PDFunc, "ValorExterno_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("ValorExterno_PDFunc") : Return
            ValorExterno_PDFunc = SetDoubleAsString(Value)
        End Set
    End Property
    Public Overridable Property s_Instituto_PDFunc() As String
        Get
            If IsColumnNull("Instituto_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.Instituto_PDFunc, "Instituto_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("Instituto_PDFunc") : Return
            Instituto_PDFunc = SetByteAsString(Value)
        End Set
    End Property
    ''' <summary>
    ''' A string-backed column. As with every alias here, whitespace-only text is not equal to
    ''' String.Empty, so it is stored as given rather than cleared.
    ''' </summary>
    Public Overridable Property s_UsrCad_PDFunc() As String
        Get
            If IsColumnNull("UsrCad_PDFunc") Then Return String.Empty
            Return GetStringAsString(GetField(fields.UsrCad_PDFunc, "UsrCad_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("UsrCad_PDFunc") : Return
            UsrCad_PDFunc = SetStringAsString(Value)
        End Set
    End Property
    ''' <summary>
    ''' A date-time column exposed as text. GetDateTimeAsString fixes the format returned, and a
    ''' null column returns String.Empty rather than a default date.
    ''' </summary>
    Public Overridable Property s_DataCad_PDFunc() As String
        Get
            If IsColumnNull("DataCad_PDFunc") Then Return String.Empty
            Return GetDateTimeAsString(GetField(fields.DataCad_PDFunc, "DataCad_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("DataCad_PDFunc") : Return
            ' SetDateTimeAsString converts the incoming text. Only exactly empty text bypasses it
            ' and clears the column.
            DataCad_PDFunc = SetDateTimeAsString(Value)
        End Set
    End Property
    ''' <summary>
    ''' An integer column. A stored 0 reads back as its text form, and only null yields
    ''' String.Empty.
    ''' </summary>
    Public Overridable Property s_CodEntidade_PDFunc() As String
        Get
            If IsColumnNull("CodEntidade_PDFunc") Then Return String.Empty
            Return GetIntegerAsString(GetField(fields.CodEntidade_PDFunc, "CodEntidade_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("CodEntidade_PDFunc") : Return
            CodEntidade_PDFunc = SetIntegerAsString(Value)
        End Set
    End Property
    Public Overridable Property s_Cap_PDFunc() As String
        Get
            If IsColumnNull("Cap_PDFunc") Then Return String.Empty
            Return GetStringAsString(GetField(fields.Cap_PDFunc, "Cap_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("Cap_PDFunc") : Return
            Cap_PDFunc = SetStringAsString(Value)
        End Set
    End Property
    Public Overridable Property s_UsrAlt_PDFunc() As String
        Get
            If IsColumnNull("UsrAlt_PDFunc") Then Return String.Empty
            Return GetStringAsString(GetField(fields.UsrAlt_PDFunc, "UsrAlt_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("UsrAlt_PDFunc") : Return
            UsrAlt_PDFunc = SetStringAsString(Value)
        End Set
    End Property
    Public Overridable Property s_DataAlt_PDFunc() As String
        Get
            If IsColumnNull("DataAlt_PDFunc") Then Return String.Empty
            Return GetDateTimeAsString(GetField(fields.DataAlt_PDFunc, "DataAlt_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("DataAlt_PDFunc") : Return
            DataAlt_PDFunc = SetDateTimeAsString(Value)
        End Set
    End Property
    ''' <summary>
    ''' A boolean column exposed as text, so it has three readable states: the true text, the false
    ''' text as formatted by GetBooleanAsString, and String.Empty for null.
    ''' </summary>
    Public Overridable Property s_Retencao_PDFunc() As String
        Get
            If IsColumnNull("Retencao_PDFunc") Then Return String.Empty
            Return GetBooleanAsString(GetField(fields.Retencao_PDFunc, "Retencao_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("Retencao_PDFunc") : Return
            ' Clearing happens only for empty input. Any other text, including one that does not
            ' look like a boolean, is passed to SetBooleanAsString.
            Retencao_PDFunc = SetBooleanAsString(Value)
        End Set
    End Property
    Public Overridable Property s_CodTv_PDFunc() As String
        Get
            If IsColumnNull("CodTv_PDFunc") Then Return String.Empty
            Return GetStringAsString(GetField(fields.CodTv_PDFunc, "CodTv_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("CodTv_PDFunc") : Return
            CodTv_PDFunc = SetStringAsString(Value)
        End Set
    End Property
    ''' <summary>
    ''' An integer column with the same null and empty handling as s_CodEntidade_PDFunc.
    ''' </summary>
    Public Overridable Property s_CodPesFav_PDFunc() As String
        Get
            If IsColumnNull("CodPesFav_PDFunc") Then Return String.Empty
            Return GetIntegerAsString(GetField(fields.CodPesFav_PDFunc, "CodPesFav_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("CodPesFav_PDFunc") : Return
            CodPesFav_PDFunc = SetIntegerAsString(Value)
        End Set
    End Property
    Public Overridable Property s_ChequeNominal_PDFunc() As String
        Get
            If IsColumnNull("ChequeNominal_PDFunc") Then Return String.Empty
            Return GetStringAsString(GetField(fields.ChequeNominal_PDFunc, "ChequeNominal_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("ChequeNominal_PDFunc") : Return
            ChequeNominal_PDFunc = SetStringAsString(Value)
        End Set
    End Property
    ''' <summary>
    ''' The second boolean alias. It follows the same three-state reading as s_Retencao_PDFunc.
    ''' </summary>
    Public Overridable Property s_DiasTrab_PDFunc() As String
        Get
            If IsColumnNull("DiasTrab_PDFunc") Then Return String.Empty
            Return GetBooleanAsString(GetField(fields.DiasTrab_PDFunc, "DiasTrab_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("DiasTrab_PDFunc") : Return
            DiasTrab_PDFunc = SetBooleanAsString(Value)
        End Set
    End Property
    Public Overridable Property s_CodEventoRes_PDFunc() As String
        Get
            If IsColumnNull("CodEventoRes_PDFunc") Then Return String.Empty
            Return GetStringAsString(GetField(fields.CodEventoRes_PDFunc, "CodEventoRes_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("CodEventoRes_PDFunc") : Return
            CodEventoRes_PDFunc = SetStringAsString(Value)
        End Set
    End Property
    Public Overridable Property s_CodEventoPonto_PDFunc() As String
        Get
            If IsColumnNull("CodEventoPonto_PDFunc") Then Return String.Empty
            Return GetStringAsString(GetField(fields.CodEventoPonto_PDFunc, "CodEventoPonto_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("CodEventoPonto_PDFunc") : Return
            CodEventoPonto_PDFunc = SetStringAsString(Value)
        End Set
    End Property
    ''' <summary>
    ''' A byte-backed column. Its getter and setter use the same column name and helper pair, as
    ''' every alias here must.
    ''' </summary>
    Public Overridable Property s_Anexos_PDFunc() As String
        Get
            If IsColumnNull("Anexos_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.Anexos_PDFunc, "Anexos_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("Anexos_PDFunc") : Return
            Anexos_PDFunc = SetByteAsString(Value)
        End Set
    End Property
    Public Overridable Property s_Salario_PDFunc() As String
        Get
            If IsColumnNull("Salario_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.Salario_PDFunc, "Salario_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("Salario_PDFunc") : Return
            Salario_PDFunc = SetByteAsString(Value)
        End Set
    End Property
    Public Overridable Property s_Natureza_PDFunc() As String
        Get
            If IsColumnNull("Natureza_PDFunc") Then Return String.Empty
            Return GetStringAsString(GetField(fields.Natureza_PDFunc, "Natureza_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("Natureza_PDFunc") : Return
            Natureza_PDFunc = SetStringAsString(Value)
        End Set
    End Property
    ''' <summary>
    ''' One of three integer columns next to each other. Each alias passes its own fields member and
    ''' literal, so copying a block without renaming all four references would read or clear the
    ''' wrong column.
    ''' </summary>
    Public Overridable Property s_NumProcINSS_PDFunc() As String
        Get
            If IsColumnNull("NumProcINSS_PDFunc") Then Return String.Empty
            Return GetIntegerAsString(GetField(fields.NumProcINSS_PDFunc, "NumProcINSS_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("NumProcINSS_PDFunc") : Return
            NumProcINSS_PDFunc = SetIntegerAsString(Value)
        End Set
    End Property
    Public Overridable Property s_NumProcIRRF_PDFunc() As String
        Get
            If IsColumnNull("NumProcIRRF_PDFunc") Then Return String.Empty
            Return GetIntegerAsString(GetField(fields.NumProcIRRF_PDFunc, "NumProcIRRF_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("NumProcIRRF_PDFunc") : Return
            NumProcIRRF_PDFunc = SetIntegerAsString(Value)
        End Set
    End Property
    Public Overridable Property s_NumProcFGTS_PDFunc() As String
        Get
            If IsColumnNull("NumProcFGTS_PDFunc") Then Return String.Empty
            Return GetIntegerAsString(GetField(fields.NumProcFGTS_PDFunc, "NumProcFGTS_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("NumProcFGTS_PDFunc") : Return
            NumProcFGTS_PDFunc = SetIntegerAsString(Value)
        End Set
    End Property
    ''' <summary>
    ''' A byte-backed column. Its null check and clear use "VerbaIrrfPlr_PDFunc", which is distinct
    ''' from the "VerbaIrrf_PDFunc" column above.
    ''' </summary>
    Public Overridable Property s_VerbaIrrfPlr_PDFunc() As String
        Get
            If IsColumnNull("VerbaIrrfPlr_PDFunc") Then Return String.Empty
            Return GetByteAsString(GetField(fields.VerbaIrrfPlr_PDFunc, "VerbaIrrfPlr_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("VerbaIrrfPlr_PDFunc") : Return
            VerbaIrrfPlr_PDFunc = SetByteAsString(Value)
        End Set
    End Property
    Public Overridable Property s_DiasHoras_PDFunc() As String
        Get
            If IsColumnNull("DiasHoras_PDFunc") Then Return String.Empty
            Return GetStringAsString(GetField(fields.DiasHoras_PDFunc, "DiasHoras_PDFunc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then SetColumnNull("DiasHoras_PDFunc") : Return
            DiasHoras_PDFunc = SetStringAsString(Value)
        End Set
    End Property
    ''' <summary>
    ''' The last alias in the region: a string-backed column with the same empty-means-null round
    ''' trip as the other string columns.
    ''' </summary>
    Public Overridable Property s_CodIncINSS_PDFunc() As String
        Get
            If IsColumnNull("CodIncINSS_PDFunc") Then Return String.Empty
            Return GetStringAsString(GetField(fields.CodIncINSS_PDFunc, "CodIncINSS_PDFunc"))
        End Get
        Set(ByVal Value As String)
            ' This is the only path here that writes a non-null value. Clearing goes through
            ' SetColumnNull instead of assigning to the typed property.
            If String.Empty = Value Then SetColumnNull("CodIncINSS_PDFunc") : Return
            CodIncINSS_PDFunc = SetStringAsString(Value)
        End Set
    End Property
#End Region

End Class
