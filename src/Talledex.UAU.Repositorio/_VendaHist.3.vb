' Exposes the columns of a sales-history record, held by the SqlClientEntity base, as properties
' in two styles. Typed properties pass a fields member and the column's name to GetField, then
' hand the result to the base getter or setter of the matching type. The s_ properties offer
' columns as text. On read they map a null column to String.Empty, and on write they map an empty
' string to a null column; other values go through the base class's AsString conversion helpers.
' String writes go through the typed property of the same column, while string reads call the base
' directly. Option Strict Off lets implicit narrowing conversions and late binding compile in this
' file, so a type mismatch between a helper and a property surfaces only at run time.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VendaHist
    Inherits SqlClientEntity


#Region " Campos de VendaHist "


    ''' <summary>
    ''' Each typed property names its column twice, as a fields member and as a literal string, in
    ''' both the getter and the setter. Renaming a column means changing all four spots together so
    ''' that reads and writes keep resolving to the same column.
    ''' </summary>
    Public Overridable Property ValPrestServico_vhist() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValPrestServico_vhist, "ValPrestServico_vhist"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValPrestServico_vhist, "ValPrestServico_vhist"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean columns go through GetBoolean and SetBoolean. This property has no null check of its
    ''' own, so what a null column yields here is decided by GetBoolean in the base class, not by
    ''' this code.
    ''' </summary>
    Public Overridable Property AnteciparCorrecaoProxPer_vhist() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.AnteciparCorrecaoProxPer_vhist, "AnteciparCorrecaoProxPer_vhist"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.AnteciparCorrecaoProxPer_vhist, "AnteciparCorrecaoProxPer_vhist"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This typed Double accessor does no null handling. A caller that must tell a null column from
    ''' a stored value has to check IsColumnNull with the column name first, as the s_ properties
    ''' below do.
    ''' </summary>
    Public Overridable Property ValDescontoReneg_vhist() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValDescontoReneg_vhist, "ValDescontoReneg_vhist"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValDescontoReneg_vhist, "ValDescontoReneg_vhist"), Value)
        End Set
    End Property

    Public Overridable Property ValAcrescimoReneg_vhist() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValAcrescimoReneg_vhist, "ValAcrescimoReneg_vhist"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValAcrescimoReneg_vhist, "ValAcrescimoReneg_vhist"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The same Double pattern as the two properties above, so it has the same lack of null
    ''' distinction on read.
    ''' </summary>
    Public Overridable Property ValRenegociado_vhist() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValRenegociado_vhist, "ValRenegociado_vhist"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValRenegociado_vhist, "ValRenegociado_vhist"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Boolean flag with the same shape as the one above; only two states are visible through
    ''' this property, because a null column is not reported separately.
    ''' </summary>
    Public Overridable Property PendenteValidarAlcada_vhist() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.PendenteValidarAlcada_vhist, "PendenteValidarAlcada_vhist"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.PendenteValidarAlcada_vhist, "PendenteValidarAlcada_vhist"), Value)
        End Set
    End Property

    Public Overridable Property RET_vhist() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.RET_vhist, "RET_vhist"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.RET_vhist, "RET_vhist"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The value is a Short, so it is limited to -32768 through 32767. A larger number cannot reach
    ''' the column through this property without a conversion overflow in the caller.
    ''' </summary>
    Public Overridable Property NumRet_vhist() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumRet_vhist, "NumRet_vhist"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumRet_vhist, "NumRet_vhist"), Value)
        End Set
    End Property

    ''' <summary>
    ''' An Integer column, limited to the 32-bit signed range; like the other typed accessors, it
    ''' cannot report a null column.
    ''' </summary>
    Public Overridable Property NumCsf_vhist() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCsf_vhist, "NumCsf_vhist"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCsf_vhist, "NumCsf_vhist"), Value)
        End Set
    End Property

    Public Overridable Property UtilizarDescUltimaParc_vhist() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.UtilizarDescUltimaParc_vhist, "UtilizarDescUltimaParc_vhist"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.UtilizarDescUltimaParc_vhist, "UtilizarDescUltimaParc_vhist"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Date is a value type, so this property cannot express a missing date. Whether the column is
    ''' null has to be checked by name with IsColumnNull.
    ''' </summary>
    Public Overridable Property DataAssinaturaCessao_vhist() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAssinaturaCessao_vhist, "DataAssinaturaCessao_vhist"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAssinaturaCessao_vhist, "DataAssinaturaCessao_vhist"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of a Short column with three cases. A null column reads as String.Empty, and
    ''' other values read through GetShortAsString. An empty string written here nulls the column;
    ''' any other text is converted and assigned.
    ''' </summary>
    Public Overridable Property s_Empresa_vhist() As String
        Get
            ' The null test uses only the literal column name, not the fields member. It must stay
            ' in step with the name passed to GetField below, or the property would check one
            ' column and read another.
            If MyBase.IsColumnNull("Empresa_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vhist, "Empresa_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, comparing strings with = treats Nothing as equal to String.Empty,
            ' so both "" and Nothing null the column. A string of spaces is not empty and goes on
            ' to the conversion.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Empresa_vhist")
                Exit Property
            End If

            ' The converted value is stored through the typed Empresa_vhist property rather than a
            ' base setter, so any behaviour of that property also applies to string writes; the
            ' getter above bypasses it. Example: setting "3" passes through SetShortAsString into
            ' Empresa_vhist, while setting "" leaves Empresa_vhist untouched and only nulls the
            ' column.
            Me.Empresa_vhist = MyBase.SetShortAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Text column exposed as text. Because "" always means null on write, this property can never
    ''' store an empty, non-null value in Obra_vhist.
    ''' </summary>
    Public Overridable Property s_Obra_vhist() As String
        Get
            If MyBase.IsColumnNull("Obra_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_vhist, "Obra_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obra_vhist")
                Exit Property
            End If

            Me.Obra_vhist = MyBase.SetStringAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Only the empty case is filtered here. Text such as "12a", or a number outside the Integer
    ''' range, is passed to SetIntegerAsString unchanged, so any rejection of it happens there.
    ''' </summary>
    Public Overridable Property s_NumVend_vhist() As String
        Get
            If MyBase.IsColumnNull("NumVend_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_vhist, "NumVend_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumVend_vhist")
                Exit Property
            End If

            Me.NumVend_vhist = MyBase.SetIntegerAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The same Integer-as-text pattern; the null test and GetField must name the same column.
    ''' </summary>
    Public Overridable Property s_Num_vhist() As String
        Get
            If MyBase.IsColumnNull("Num_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_vhist, "Num_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_vhist")
                Exit Property
            End If

            Me.Num_vhist = MyBase.SetIntegerAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Text column, so the read and write helpers are the string variants. An empty entry still
    ''' nulls the column instead of storing an empty value.
    ''' </summary>
    Public Overridable Property s_UsrCad_vhist() As String
        Get
            If MyBase.IsColumnNull("UsrCad_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_vhist, "UsrCad_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrCad_vhist")
                Exit Property
            End If

            Me.UsrCad_vhist = MyBase.SetStringAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The text form of the date comes from GetDateTimeAsString. The text accepted on write is
    ''' whatever SetDateTimeAsString parses; this property adds only the null mapping.
    ''' </summary>
    Public Overridable Property s_DataCad_vhist() As String
        Get
            If MyBase.IsColumnNull("DataCad_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_vhist, "DataCad_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataCad_vhist")
                Exit Property
            End If

            Me.DataCad_vhist = MyBase.SetDateTimeAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column, so values are limited to 0 through 255. Text such as "300" is outside that
    ''' range and is left to SetByteAsString to handle.
    ''' </summary>
    Public Overridable Property s_TipoMnt_vhist() As String
        Get
            If MyBase.IsColumnNull("TipoMnt_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoMnt_vhist, "TipoMnt_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoMnt_vhist")
                Exit Property
            End If

            Me.TipoMnt_vhist = MyBase.SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer-as-text with the same null mapping; the value is stored through NumNovaVend_vhist.
    ''' </summary>
    Public Overridable Property s_NumNovaVend_vhist() As String
        Get
            If MyBase.IsColumnNull("NumNovaVend_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumNovaVend_vhist, "NumNovaVend_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumNovaVend_vhist")
                Exit Property
            End If

            Me.NumNovaVend_vhist = MyBase.SetIntegerAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' "" and "0" are distinct here. Setting "" nulls the column, and a later read returns ""
    ''' without calling GetDoubleAsString. Setting "0" is converted by SetDoubleAsString and stores
    ''' zero, which reads back through GetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_Juros_vhist() As String
        Get
            If MyBase.IsColumnNull("Juros_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Juros_vhist, "Juros_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Juros_vhist")
                Exit Property
            End If

            Me.Juros_vhist = MyBase.SetDoubleAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Same Double-as-text pattern as s_Juros_vhist, including the difference between "" and "0".
    ''' </summary>
    Public Overridable Property s_Multa_vhist() As String
        Get
            If MyBase.IsColumnNull("Multa_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Multa_vhist, "Multa_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Multa_vhist")
                Exit Property
            End If

            Me.Multa_vhist = MyBase.SetDoubleAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Short column read and written as text, with the Short range limit applying to the converted
    ''' value.
    ''' </summary>
    Public Overridable Property s_CarenciaAtraso_vhist() As String
        Get
            If MyBase.IsColumnNull("CarenciaAtraso_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.CarenciaAtraso_vhist, "CarenciaAtraso_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CarenciaAtraso_vhist")
                Exit Property
            End If

            Me.CarenciaAtraso_vhist = MyBase.SetShortAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Short-as-text; an empty string clears the column instead of storing zero.
    ''' </summary>
    Public Overridable Property s_RetroagirIdx_vhist() As String
        Get
            If MyBase.IsColumnNull("RetroagirIdx_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.RetroagirIdx_vhist, "RetroagirIdx_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("RetroagirIdx_vhist")
                Exit Property
            End If

            Me.RetroagirIdx_vhist = MyBase.SetShortAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Date-as-text with the same helpers as s_DataCad_vhist, so it reads and accepts the same text
    ''' forms.
    ''' </summary>
    Public Overridable Property s_DataBaseResiduo_vhist() As String
        Get
            If MyBase.IsColumnNull("DataBaseResiduo_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataBaseResiduo_vhist, "DataBaseResiduo_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataBaseResiduo_vhist")
                Exit Property
            End If

            Me.DataBaseResiduo_vhist = MyBase.SetDateTimeAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The byte-typed columns from here through s_PlanoIndexador_vhist share one shape. The column
    ''' name appears in IsColumnNull, in GetField and in SetColumnNull, and the setter ends by
    ''' assigning to the typed property of the same column.
    ''' </summary>
    Public Overridable Property s_JurContrato_vhist() As String
        Get
            If MyBase.IsColumnNull("JurContrato_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.JurContrato_vhist, "JurContrato_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("JurContrato_vhist")
                Exit Property
            End If

            Me.JurContrato_vhist = MyBase.SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-as-text; an empty entry yields a null column, not a zero byte.
    ''' </summary>
    Public Overridable Property s_GerarResiduo_vhist() As String
        Get
            If MyBase.IsColumnNull("GerarResiduo_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.GerarResiduo_vhist, "GerarResiduo_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("GerarResiduo_vhist")
                Exit Property
            End If

            Me.GerarResiduo_vhist = MyBase.SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Same Byte-as-text pattern; the three column-name literals must match.
    ''' </summary>
    Public Overridable Property s_ReajusteAnual_vhist() As String
        Get
            If MyBase.IsColumnNull("ReajusteAnual_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.ReajusteAnual_vhist, "ReajusteAnual_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ReajusteAnual_vhist")
                Exit Property
            End If

            Me.ReajusteAnual_vhist = MyBase.SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Same Byte-as-text pattern, stored through CorrecaoProRata_vhist.
    ''' </summary>
    Public Overridable Property s_CorrecaoProRata_vhist() As String
        Get
            If MyBase.IsColumnNull("CorrecaoProRata_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.CorrecaoProRata_vhist, "CorrecaoProRata_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CorrecaoProRata_vhist")
                Exit Property
            End If

            Me.CorrecaoProRata_vhist = MyBase.SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Same Byte-as-text pattern, stored through CorrecaoAtr_vhist.
    ''' </summary>
    Public Overridable Property s_CorrecaoAtr_vhist() As String
        Get
            If MyBase.IsColumnNull("CorrecaoAtr_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.CorrecaoAtr_vhist, "CorrecaoAtr_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CorrecaoAtr_vhist")
                Exit Property
            End If

            Me.CorrecaoAtr_vhist = MyBase.SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Same Byte-as-text pattern, stored through AniversarioContr_vhist.
    ''' </summary>
    Public Overridable Property s_AniversarioContr_vhist() As String
        Get
            If MyBase.IsColumnNull("AniversarioContr_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AniversarioContr_vhist, "AniversarioContr_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("AniversarioContr_vhist")
                Exit Property
            End If

            Me.AniversarioContr_vhist = MyBase.SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Same Byte-as-text pattern, stored through PlanoIndexador_vhist.
    ''' </summary>
    Public Overridable Property s_PlanoIndexador_vhist() As String
        Get
            If MyBase.IsColumnNull("PlanoIndexador_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.PlanoIndexador_vhist, "PlanoIndexador_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("PlanoIndexador_vhist")
                Exit Property
            End If

            Me.PlanoIndexador_vhist = MyBase.SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Short-as-text; values beyond the Short range are left to SetShortAsString.
    ''' </summary>
    Public Overridable Property s_CarenciaAtrasoCorrecao_vhist() As String
        Get
            If MyBase.IsColumnNull("CarenciaAtrasoCorrecao_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.CarenciaAtrasoCorrecao_vhist, "CarenciaAtrasoCorrecao_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CarenciaAtrasoCorrecao_vhist")
                Exit Property
            End If

            Me.CarenciaAtrasoCorrecao_vhist = MyBase.SetShortAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-as-text, stored through AntecipaCorrecao_vhist.
    ''' </summary>
    Public Overridable Property s_AntecipaCorrecao_vhist() As String
        Get
            If MyBase.IsColumnNull("AntecipaCorrecao_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AntecipaCorrecao_vhist, "AntecipaCorrecao_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("AntecipaCorrecao_vhist")
                Exit Property
            End If

            Me.AntecipaCorrecao_vhist = MyBase.SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-as-text, stored through CobrarJurosRecPosChave_vhist.
    ''' </summary>
    Public Overridable Property s_CobrarJurosRecPosChave_vhist() As String
        Get
            If MyBase.IsColumnNull("CobrarJurosRecPosChave_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.CobrarJurosRecPosChave_vhist, "CobrarJurosRecPosChave_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CobrarJurosRecPosChave_vhist")
                Exit Property
            End If

            Me.CobrarJurosRecPosChave_vhist = MyBase.SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Date-as-text; an empty entry clears the date instead of setting a default one.
    ''' </summary>
    Public Overridable Property s_DataMnt_vhist() As String
        Get
            If MyBase.IsColumnNull("DataMnt_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataMnt_vhist, "DataMnt_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataMnt_vhist")
                Exit Property
            End If

            Me.DataMnt_vhist = MyBase.SetDateTimeAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Text column; as with s_Obra_vhist, an empty entry always becomes null.
    ''' </summary>
    Public Overridable Property s_ObraFiscal_vhist() As String
        Get
            If MyBase.IsColumnNull("ObraFiscal_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraFiscal_vhist, "ObraFiscal_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ObraFiscal_vhist")
                Exit Property
            End If

            Me.ObraFiscal_vhist = MyBase.SetStringAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Gives a Boolean column three states through text. A null column reads as "", and a stored
    ''' value reads as whatever GetBooleanAsString produces. Writing "" restores null, unlike the
    ''' typed Boolean properties above, which expose only two states.
    ''' </summary>
    Public Overridable Property s_MultaFracionada_vhist() As String
        Get
            If MyBase.IsColumnNull("MultaFracionada_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.MultaFracionada_vhist, "MultaFracionada_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("MultaFracionada_vhist")
                Exit Property
            End If

            Me.MultaFracionada_vhist = MyBase.SetBooleanAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Same three-state Boolean-as-text pattern as s_MultaFracionada_vhist.
    ''' </summary>
    Public Overridable Property s_AntecipaJurosLinear_vhist() As String
        Get
            If MyBase.IsColumnNull("AntecipaJurosLinear_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AntecipaJurosLinear_vhist, "AntecipaJurosLinear_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("AntecipaJurosLinear_vhist")
                Exit Property
            End If

            Me.AntecipaJurosLinear_vhist = MyBase.SetBooleanAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Short-as-text, stored through PeriodoMesReajuste_vhist.
    ''' </summary>
    Public Overridable Property s_PeriodoMesReajuste_vhist() As String
        Get
            If MyBase.IsColumnNull("PeriodoMesReajuste_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.PeriodoMesReajuste_vhist, "PeriodoMesReajuste_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("PeriodoMesReajuste_vhist")
                Exit Property
            End If

            Me.PeriodoMesReajuste_vhist = MyBase.SetShortAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer-as-text, stored through Contrato_vhist.
    ''' </summary>
    Public Overridable Property s_Contrato_vhist() As String
        Get
            If MyBase.IsColumnNull("Contrato_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_vhist, "Contrato_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Contrato_vhist")
                Exit Property
            End If

            Me.Contrato_vhist = MyBase.SetIntegerAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer-as-text, stored through Vendedor_vhist.
    ''' </summary>
    Public Overridable Property s_Vendedor_vhist() As String
        Get
            If MyBase.IsColumnNull("Vendedor_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Vendedor_vhist, "Vendedor_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Vendedor_vhist")
                Exit Property
            End If

            Me.Vendedor_vhist = MyBase.SetIntegerAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer-as-text, stored through Cliente_vhist. Only an empty or Nothing value reaches
    ''' SetColumnNull, and any other value reaches SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_Cliente_vhist() As String
        Get
            If MyBase.IsColumnNull("Cliente_vhist") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cliente_vhist, "Cliente_vhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Cliente_vhist")
                Exit Property
            End If

            Me.Cliente_vhist = MyBase.SetIntegerAsString(Value)
        End Set
    End Property


#End Region

End Class
