' Exposes the columns of one database row as typed properties on an abstract partial entity built
' on SqlClientEntity, so it is only used through a derived class. Each plain property passes the
' matching member of Me.fields, plus the column name, to GetField, and hands the result to a typed
' helper such as GetString or SetDouble that does the read or write. The s_ properties give a text
' view of more columns: a null column reads as an empty string, and an empty string written clears
' the column through SetColumnNull. Other text is converted and stored through the typed property
' without the s_ prefix.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _UnidadePer
    Inherits SqlClientEntity

#Region "Contratos de Entidade"

#Region "Propriedades"

    ''' <summary>
    ''' Every plain property below follows one shape: the getter and setter each resolve the column
    ''' through GetField(Me.fields.X, "X") and pick the Get or Set helper that matches the property
    ''' type. Being Overridable, a derived class can replace either half, and callers holding a
    ''' _UnidadePer reference get the override.
    ''' </summary>
    Public Overridable Property Identificador_unid() As String
        Get
            ' There is no IsColumnNull test here, unlike the s_ properties, so what a null column
            ' yields is decided by GetString rather than by this getter.
            Return (GetString(GetField(Me.fields.Identificador_unid, "Identificador_unid")))
        End Get
        Set(ByVal value As String)
            ' The value goes straight to SetString without any empty-string check, so an empty
            ' string is handed to the helper as is instead of clearing the column as the s_
            ' setters do.
            SetString(GetField(Me.fields.Identificador_unid, "Identificador_unid"), value)
        End Set
    End Property

    ''' <summary>
    ''' Same String pattern as Identificador_unid; the field member and the quoted name must stay in
    ''' step, because both are passed to GetField on every read and write.
    ''' </summary>
    Public Overridable Property UsrCad_unid() As String
        Get
            Return (GetString(GetField(Me.fields.UsrCad_unid, "UsrCad_unid")))
        End Get
        Set(ByVal value As String)
            SetString(GetField(Me.fields.UsrCad_unid, "UsrCad_unid"), value)
        End Set
    End Property

    ''' <summary>
    ''' The DateTime pair uses GetDateTime and SetDateTime; as with the other plain properties, no
    ''' null handling is done at this level.
    ''' </summary>
    Public Overridable Property DataCad_unid() As DateTime
        Get
            Return (GetDateTime(GetField(Me.fields.DataCad_unid, "DataCad_unid")))
        End Get
        Set(ByVal value As DateTime)
            SetDateTime(GetField(Me.fields.DataCad_unid, "DataCad_unid"), value)
        End Set
    End Property

    ''' <summary>
    ''' Stored and returned as Double through GetDouble and SetDouble, so the value carries binary
    ''' floating-point precision rather than a fixed decimal scale.
    ''' </summary>
    Public Overridable Property ValPreco_unid() As Double
        Get
            Return (GetDouble(GetField(Me.fields.ValPreco_unid, "ValPreco_unid")))
        End Get
        Set(ByVal value As Double)
            SetDouble(GetField(Me.fields.ValPreco_unid, "ValPreco_unid"), value)
        End Set
    End Property

    ''' <summary>
    ''' Kept as a separate column from FracaoIdealDecimal_unid further down; the two properties
    ''' never read or write each other, so setting one leaves the other unchanged.
    ''' </summary>
    Public Overridable Property FracaoIdeal_unid() As Double
        Get
            Return (GetDouble(GetField(Me.fields.FracaoIdeal_unid, "FracaoIdeal_unid")))
        End Get
        Set(ByVal value As Double)
            SetDouble(GetField(Me.fields.FracaoIdeal_unid, "FracaoIdeal_unid"), value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column read and written through GetInteger and SetInteger; the same helper pair
    ''' serves ObjEspelhoTop_unid, ObjEspelhoLeft_unid and NumCategStatus_unid.
    ''' </summary>
    Public Overridable Property NumObe_unid() As Integer
        Get
            Return (GetInteger(GetField(Me.fields.NumObe_unid, "NumObe_unid")))
        End Get
        Set(ByVal value As Integer)
            SetInteger(GetField(Me.fields.NumObe_unid, "NumObe_unid"), value)
        End Set
    End Property

    ''' <summary>
    ''' ObjEspelhoTop_unid and ObjEspelhoLeft_unid are independent Integer columns; nothing here
    ''' keeps them consistent with each other, so a caller moving one must set both.
    ''' </summary>
    Public Overridable Property ObjEspelhoTop_unid() As Integer
        Get
            Return (GetInteger(GetField(Me.fields.ObjEspelhoTop_unid, "ObjEspelhoTop_unid")))
        End Get
        Set(ByVal value As Integer)
            SetInteger(GetField(Me.fields.ObjEspelhoTop_unid, "ObjEspelhoTop_unid"), value)
        End Set
    End Property

    Public Overridable Property ObjEspelhoLeft_unid() As Integer
        Get
            Return (GetInteger(GetField(Me.fields.ObjEspelhoLeft_unid, "ObjEspelhoLeft_unid")))
        End Get
        Set(ByVal value As Integer)
            SetInteger(GetField(Me.fields.ObjEspelhoLeft_unid, "ObjEspelhoLeft_unid"), value)
        End Set
    End Property

    ''' <summary>
    ''' A Double like ValPreco_unid; no range check is made, so any Double, negative ones included,
    ''' is passed on to SetDouble.
    ''' </summary>
    Public Overridable Property PorcentComissao_unid() As Double
        Get
            Return (GetDouble(GetField(Me.fields.PorcentComissao_unid, "PorcentComissao_unid")))
        End Get
        Set(ByVal value As Double)
            SetDouble(GetField(Me.fields.PorcentComissao_unid, "PorcentComissao_unid"), value)
        End Set
    End Property

    ''' <summary>
    ''' String column in the same form as Identificador_unid, read through GetString and written
    ''' through SetString.
    ''' </summary>
    Public Overridable Property CodTipProd_unid() As String
        Get
            Return (GetString(GetField(Me.fields.CodTipProd_unid, "CodTipProd_unid")))
        End Get
        Set(ByVal value As String)
            SetString(GetField(Me.fields.CodTipProd_unid, "CodTipProd_unid"), value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column with the same helper pair as NumObe_unid.
    ''' </summary>
    Public Overridable Property NumCategStatus_unid() As Integer
        Get
            Return (GetInteger(GetField(Me.fields.NumCategStatus_unid, "NumCategStatus_unid")))
        End Get
        Set(ByVal value As Integer)
            SetInteger(GetField(Me.fields.NumCategStatus_unid, "NumCategStatus_unid"), value)
        End Set
    End Property

    ''' <summary>
    ''' Its own Double column, written only through this property and never derived from
    ''' FracaoIdeal_unid.
    ''' </summary>
    Public Overridable Property FracaoIdealDecimal_unid() As Double
        Get
            Return (GetDouble(GetField(Me.fields.FracaoIdealDecimal_unid, "FracaoIdealDecimal_unid")))
        End Get
        Set(ByVal value As Double)
            SetDouble(GetField(Me.fields.FracaoIdealDecimal_unid, "FracaoIdealDecimal_unid"), value)
        End Set
    End Property

    ''' <summary>
    ''' One of the DateTime columns; like DataCad_unid it is read and written whole through
    ''' GetDateTime and SetDateTime.
    ''' </summary>
    Public Overridable Property DataEntregaChaves_unid() As DateTime
        Get
            Return (GetDateTime(GetField(Me.fields.DataEntregaChaves_unid, "DataEntregaChaves_unid")))
        End Get
        Set(ByVal value As DateTime)
            SetDateTime(GetField(Me.fields.DataEntregaChaves_unid, "DataEntregaChaves_unid"), value)
        End Set
    End Property

    ''' <summary>
    ''' Same DateTime pattern, and the only property that uses this column name.
    ''' </summary>
    Public Overridable Property DataReconhecimentoReceitaMapa_unid() As DateTime
        Get
            Return (GetDateTime(GetField(Me.fields.DataReconhecimentoReceitaMapa_unid, "DataReconhecimentoReceitaMapa_unid")))
        End Get
        Set(ByVal value As DateTime)
            SetDateTime(GetField(Me.fields.DataReconhecimentoReceitaMapa_unid, "DataReconhecimentoReceitaMapa_unid"), value)
        End Set
    End Property

    ''' <summary>
    ''' The one Boolean column in this set, mapped through GetBoolean and SetBoolean.
    ''' </summary>
    Public Overridable Property UnidadeVendidaDacao_unid() As Boolean
        Get
            Return (GetBoolean(GetField(Me.fields.UnidadeVendidaDacao_unid, "UnidadeVendidaDacao_unid")))
        End Get
        Set(ByVal value As Boolean)
            SetBoolean(GetField(Me.fields.UnidadeVendidaDacao_unid, "UnidadeVendidaDacao_unid"), value)
        End Set
    End Property

    ' Exceções na geração do arquivo da entidade

    Public Overridable Property s_Empresa_unid() As String
        Get
            ' Every s_ property starts by asking IsColumnNull with the literal column name, so a
            ' null column never reaches GetField or the conversion helper.
            If Me.IsColumnNull("Empresa_unid") Then
                ' Empty string is the marker for null: reading a null column gives "", and writing
                ' "" back clears the column again, so a round trip through the text view keeps
                ' null as null.
                Return (System.String.Empty)
            Else
                ' Unlike the other s_ getters, this column goes through GetShortAsString, a
                ' short-typed conversion, before being returned as text.
                Return (GetShortAsString(GetField(Me.fields.Empresa_unid, "Empresa_unid")))
            End If
        End Get
        Set(ByVal value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' takes this branch too and nulls the column; a string of only spaces is not empty and
            ' goes to the conversion branch.
            If value = System.String.Empty Then
                ' The column is cleared by name, so no conversion helper is called and the typed
                ' property Empresa_unid is not assigned.
                SetColumnNull("Empresa_unid")
            Else
                ' The text is converted by SetShortAsString and stored by assigning the typed
                ' property Empresa_unid rather than calling a Set helper directly; how text that
                ' does not convert is handled is up to that helper.
                Empresa_unid() = SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-empty pattern as s_Empresa_unid, with an Integer conversion pair:
    ''' GetIntegerAsString when reading, SetIntegerAsString when writing.
    ''' </summary>
    Public Overridable Property s_Prod_unid() As String
        Get
            If Me.IsColumnNull("Prod_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetIntegerAsString(GetField(Me.fields.Prod_unid, "Prod_unid")))
            End If
        End Get
        Set(ByVal value As String)
            ' Example: setting s_Prod_unid to "" calls SetColumnNull("Prod_unid"), and a following
            ' read takes the IsColumnNull branch and returns "" again.
            If value = System.String.Empty Then
                SetColumnNull("Prod_unid")
            Else
                ' Non-empty text reaches the typed Prod_unid property only after
                ' SetIntegerAsString has converted it.
                Prod_unid() = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer text view using the same helper pair as s_Prod_unid.
    ''' </summary>
    Public Overridable Property s_NumPer_unid() As String
        Get
            If Me.IsColumnNull("NumPer_unid") Then
                Return (System.String.Empty)
            Else
                ' Reached only when NumPer_unid holds a value; the text is whatever
                ' GetIntegerAsString builds from it.
                Return (GetIntegerAsString(GetField(Me.fields.NumPer_unid, "NumPer_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("NumPer_unid")
            Else
                NumPer_unid() = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-to-string view: GetStringAsString and SetStringAsString are still applied, so the
    ''' text is not assigned to Obra_unid unchanged.
    ''' </summary>
    Public Overridable Property s_Obra_unid() As String
        Get
            If Me.IsColumnNull("Obra_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.Obra_unid, "Obra_unid")))
            End If
        End Get
        Set(ByVal value As String)
            ' For a string column this branch also means "" can never be stored as a value through
            ' s_Obra_unid; it always becomes a null column.
            If value = System.String.Empty Then
                SetColumnNull("Obra_unid")
            Else
                Obra_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double text view; the number format in both directions is set by GetDoubleAsString and
    ''' SetDoubleAsString, not by this property.
    ''' </summary>
    Public Overridable Property s_Qtde_unid() As String
        Get
            If Me.IsColumnNull("Qtde_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetDoubleAsString(GetField(Me.fields.Qtde_unid, "Qtde_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("Qtde_unid")
            Else
                Qtde_unid() = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte text view: reading uses GetByteAsString and writing uses SetByteAsString before the
    ''' typed Vendido_unid property is assigned.
    ''' </summary>
    Public Overridable Property s_Vendido_unid() As String
        Get
            If Me.IsColumnNull("Vendido_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetByteAsString(GetField(Me.fields.Vendido_unid, "Vendido_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("Vendido_unid")
            Else
                Vendido_unid() = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column name is spelled Codigo_Unid with a capital U, and that exact string is used for
    ''' IsColumnNull, GetField and SetColumnNull alike.
    ''' </summary>
    Public Overridable Property s_Codigo_Unid() As String
        Get
            If Me.IsColumnNull("Codigo_Unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.Codigo_Unid, "Codigo_Unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("Codigo_Unid")
            Else
                Codigo_Unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Also spelled with a capital U, PorcentPr_Unid, in every name string; it is a Double view
    ''' like s_Qtde_unid.
    ''' </summary>
    Public Overridable Property s_PorcentPr_Unid() As String
        Get
            If Me.IsColumnNull("PorcentPr_Unid") Then
                Return (System.String.Empty)
            Else
                Return (GetDoubleAsString(GetField(Me.fields.PorcentPr_Unid, "PorcentPr_Unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("PorcentPr_Unid")
            Else
                PorcentPr_Unid() = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' C1_unid through C23_unid are 23 string text views with identical code apart from the column
    ''' name, each mapping null to "" and "" to a null column.
    ''' </summary>
    Public Overridable Property s_C1_unid() As String
        Get
            If Me.IsColumnNull("C1_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.C1_unid, "C1_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("C1_unid")
            Else
                ' Conversion goes through SetStringAsString and then the typed C1_unid property,
                ' the same route used by every C-numbered setter that follows.
                C1_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_C2_unid() As String
        Get
            If Me.IsColumnNull("C2_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.C2_unid, "C2_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("C2_unid")
            Else
                C2_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_C3_unid() As String
        Get
            If Me.IsColumnNull("C3_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.C3_unid, "C3_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("C3_unid")
            Else
                C3_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same string text view for C4_unid; the null test and the write use the same name string, so
    ''' renaming the column means editing all four occurrences in this property.
    ''' </summary>
    Public Overridable Property s_C4_unid() As String
        Get
            If Me.IsColumnNull("C4_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.C4_unid, "C4_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("C4_unid")
            Else
                C4_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_C5_unid() As String
        Get
            If Me.IsColumnNull("C5_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.C5_unid, "C5_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("C5_unid")
            Else
                C5_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_C6_unid() As String
        Get
            If Me.IsColumnNull("C6_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.C6_unid, "C6_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("C6_unid")
            Else
                C6_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_C7_unid() As String
        Get
            If Me.IsColumnNull("C7_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.C7_unid, "C7_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("C7_unid")
            Else
                C7_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' C8_unid follows the same route, with null reading as "" and "" clearing the column.
    ''' </summary>
    Public Overridable Property s_C8_unid() As String
        Get
            If Me.IsColumnNull("C8_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.C8_unid, "C8_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("C8_unid")
            Else
                C8_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_C9_unid() As String
        Get
            If Me.IsColumnNull("C9_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.C9_unid, "C9_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("C9_unid")
            Else
                C9_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_C10_unid() As String
        Get
            If Me.IsColumnNull("C10_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.C10_unid, "C10_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("C10_unid")
            Else
                C10_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_C11_unid() As String
        Get
            If Me.IsColumnNull("C11_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.C11_unid, "C11_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("C11_unid")
            Else
                C11_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' C12_unid uses the same string pattern.
    ''' </summary>
    Public Overridable Property s_C12_unid() As String
        Get
            If Me.IsColumnNull("C12_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.C12_unid, "C12_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("C12_unid")
            Else
                C12_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_C13_unid() As String
        Get
            If Me.IsColumnNull("C13_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.C13_unid, "C13_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("C13_unid")
            Else
                C13_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_C14_unid() As String
        Get
            If Me.IsColumnNull("C14_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.C14_unid, "C14_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("C14_unid")
            Else
                C14_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_C15_unid() As String
        Get
            If Me.IsColumnNull("C15_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.C15_unid, "C15_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("C15_unid")
            Else
                C15_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' C16_unid follows the C1_unid pattern unchanged.
    ''' </summary>
    Public Overridable Property s_C16_unid() As String
        Get
            If Me.IsColumnNull("C16_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.C16_unid, "C16_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("C16_unid")
            Else
                C16_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_C17_unid() As String
        Get
            If Me.IsColumnNull("C17_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.C17_unid, "C17_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("C17_unid")
            Else
                C17_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_C18_unid() As String
        Get
            If Me.IsColumnNull("C18_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.C18_unid, "C18_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("C18_unid")
            Else
                C18_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_C19_unid() As String
        Get
            If Me.IsColumnNull("C19_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.C19_unid, "C19_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("C19_unid")
            Else
                C19_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' C20_unid uses the same pattern; each C-numbered view is independent, and clearing one leaves
    ''' the others unchanged.
    ''' </summary>
    Public Overridable Property s_C20_unid() As String
        Get
            If Me.IsColumnNull("C20_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.C20_unid, "C20_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("C20_unid")
            Else
                C20_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_C21_unid() As String
        Get
            If Me.IsColumnNull("C21_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.C21_unid, "C21_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("C21_unid")
            Else
                C21_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_C22_unid() As String
        Get
            If Me.IsColumnNull("C22_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.C22_unid, "C22_unid")))
            End If
        End Get
        Set(ByVal value As String)
            If value = System.String.Empty Then
                SetColumnNull("C22_unid")
            Else
                C22_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' C23_unid is the last of the C-numbered string views and follows the same null-to-empty
    ''' mapping.
    ''' </summary>
    Public Overridable Property s_C23_unid() As String
        Get
            If Me.IsColumnNull("C23_unid") Then
                Return (System.String.Empty)
            Else
                Return (GetStringAsString(GetField(Me.fields.C23_unid, "C23_unid")))
            End If
        End Get
        Set(ByVal value As String)
            ' Writing "" or Nothing here clears C23_unid; any other text goes through
            ' SetStringAsString into the typed C23_unid property.
            If value = System.String.Empty Then
                SetColumnNull("C23_unid")
            Else
                C23_unid() = SetStringAsString(value)
            End If
        End Set
    End Property

#End Region

#End Region

End Class
