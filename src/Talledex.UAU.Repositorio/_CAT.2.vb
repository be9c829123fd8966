' Presents the _CAT table's columns as String properties named with an s_ prefix, so callers can
' read and write them as text without handling nulls or type conversion. Each getter calls
' IsColumnNull first and returns an empty string for a null column. Otherwise it fetches the raw
' value with GetField and formats it through a Get...AsString helper matched to the column's type:
' Integer, Byte, Short, Boolean, DateTime or String. Each setter reverses this: empty text nulls
' the column through SetColumnNull, and any other text is parsed by the matching Set...AsString
' helper and assigned to the typed property of the same name without the s_ prefix. Option Strict
' Off lets those values convert implicitly, with the conversion checked at run time rather than
' compile time.
Option Strict Off
Option Explicit On

Imports System
Imports UAUADODB

Partial Public MustInherit Class _CAT
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Column Properties"

    '    'default mapping for the HoraAcidente_cat property
    Public Overridable Property s_HoraAcidente_cat() As String
        Get
            ' The column name appears as a separate literal here, in GetField below, and in
            ' SetColumnNull in the setter. Renaming a column means editing all three strings and
            ' the fields member together, or the null check and the read will look at different
            ' columns.
            If IsColumnNull("HoraAcidente_cat") Then
                ' Null maps to an empty string rather than Nothing, so callers can display or
                ' concatenate the result without their own null test.
                Return String.Empty
            End If
            ' GetField is given both the fields identifier and the column name, and its raw value
            ' is formatted by the Integer helper, matching the Integer setter below.
            Return GetIntegerAsString(MyBase.GetField(fields.HoraAcidente_cat, "HoraAcidente_cat"))
        End Get
        Set(ByVal Value As String)
            ' The VB = operator treats Nothing as equal to an empty string, so assigning Nothing
            ' also takes this branch and nulls the column. A string of spaces is not empty and
            ' goes on to the parser instead.
            If String.Empty = Value Then
                ' Reading a null column yields empty text, and writing that same text back nulls
                ' the column again, so a read-then-write round trip keeps nulls intact.
                SetColumnNull("HoraAcidente_cat")
            Else
                ' The parsed value goes through the typed HoraAcidente_cat property rather than
                ' straight into the field, so any logic in that property also runs. Text that does
                ' not parse as an integer is handled however SetIntegerAsString handles it.
                HoraAcidente_cat = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the HoraTrabAntes_cat property
    Public Overridable Property s_HoraTrabAntes_cat() As String
        Get
            If IsColumnNull("HoraTrabAntes_cat") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(MyBase.GetField(fields.HoraTrabAntes_cat, "HoraTrabAntes_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("HoraTrabAntes_cat")
            Else
                ' Same Integer pairing as the accident hour; the getter and setter must keep using
                ' matching Integer helpers so that a value read as text parses back to the same
                ' number.
                HoraTrabAntes_cat = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the TipoAcidente_cat property
    Public Overridable Property s_TipoAcidente_cat() As String
        Get
            If IsColumnNull("TipoAcidente_cat") Then
                Return String.Empty
            End If
            ' Unlike the hour columns, this one uses the Byte helpers, so the text stands for a
            ' value in the Byte range of 0 to 255.
            Return GetByteAsString(MyBase.GetField(fields.TipoAcidente_cat, "TipoAcidente_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoAcidente_cat")
            Else
                ' Text for this column must fit a Byte for SetByteAsString to produce a value. A
                ' number such as 300 that suits the Integer columns above is outside that range.
                TipoAcidente_cat = SetByteAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the Tipo_cat property
    Public Overridable Property s_Tipo_cat() As String
        Get
            If IsColumnNull("Tipo_cat") Then
                Return String.Empty
            End If
            Return GetByteAsString(MyBase.GetField(fields.Tipo_cat, "Tipo_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Tipo_cat")
            Else
                ' Tipo_cat also uses Byte helpers. Changing its column type would mean switching
                ' both GetByteAsString and SetByteAsString together.
                Tipo_cat = SetByteAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the CodGerAcid_cat property
    Public Overridable Property s_CodGerAcid_cat() As String
        Get
            If IsColumnNull("CodGerAcid_cat") Then
                Return String.Empty
            End If
            ' String columns still pass through GetStringAsString, keeping the same call shape as
            ' the numeric properties.
            Return GetStringAsString(MyBase.GetField(fields.CodGerAcid_cat, "CodGerAcid_cat"))
        End Get
        Set(ByVal Value As String)
            ' Because empty text always nulls the column, this property cannot store a zero-length
            ' string. Blank input ends up as a database null, not as an empty value.
            If String.Empty = Value Then
                SetColumnNull("CodGerAcid_cat")
            Else
                CodGerAcid_cat = SetStringAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the TipoGerAcid_cat property
    Public Overridable Property s_TipoGerAcid_cat() As String
        Get
            If IsColumnNull("TipoGerAcid_cat") Then
                Return String.Empty
            End If
            ' TipoGerAcid_cat is a Short column, so it uses the Short helpers rather than the Byte
            ' or Integer ones used by the other type codes.
            Return GetShortAsString(MyBase.GetField(fields.TipoGerAcid_cat, "TipoGerAcid_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoGerAcid_cat")
            Else
                TipoGerAcid_cat = SetShortAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the IndObito_cat property
    Public Overridable Property s_IndObito_cat() As String
        Get
            If IsColumnNull("IndObito_cat") Then
                Return String.Empty
            End If
            ' The true/false text comes from GetBooleanAsString. SetBooleanAsString must accept
            ' that same form for a read-then-write round trip to keep the value.
            Return GetBooleanAsString(MyBase.GetField(fields.IndObito_cat, "IndObito_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("IndObito_cat")
            Else
                ' Any non-empty text is parsed as a Boolean. There are three states in all: null
                ' for empty text, plus the two values the parser yields.
                IndObito_cat = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the IndComunicPolicia_cat property
    Public Overridable Property s_IndComunicPolicia_cat() As String
        Get
            If IsColumnNull("IndComunicPolicia_cat") Then
                Return String.Empty
            End If
            ' Same three-state Boolean mapping as IndObito_cat, with each flag nulled
            ' independently of the others.
            Return GetBooleanAsString(MyBase.GetField(fields.IndComunicPolicia_cat, "IndComunicPolicia_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("IndComunicPolicia_cat")
            Else
                IndComunicPolicia_cat = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the TipoLocalAcid_cat property
    Public Overridable Property s_TipoLocalAcid_cat() As String
        Get
            If IsColumnNull("TipoLocalAcid_cat") Then
                Return String.Empty
            End If
            ' Another Byte column, read and written with the Byte helpers like TipoAcidente_cat.
            Return GetByteAsString(MyBase.GetField(fields.TipoLocalAcid_cat, "TipoLocalAcid_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoLocalAcid_cat")
            Else
                TipoLocalAcid_cat = SetByteAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the DescLocalAcid_cat property
    Public Overridable Property s_DescLocalAcid_cat() As String
        Get
            If IsColumnNull("DescLocalAcid_cat") Then
                Return String.Empty
            End If
            ' The free-text place description is stored as given, apart from empty input, which
            ' becomes null.
            Return GetStringAsString(MyBase.GetField(fields.DescLocalAcid_cat, "DescLocalAcid_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DescLocalAcid_cat")
            Else
                DescLocalAcid_cat = SetStringAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the NumBrrLocalAcid_cat property
    Public Overridable Property s_NumBrrLocalAcid_cat() As String
        Get
            If IsColumnNull("NumBrrLocalAcid_cat") Then
                Return String.Empty
            End If
            ' Although this looks like part of an address, it is mapped as an Integer, so
            ' non-numeric text will not convert.
            Return GetIntegerAsString(MyBase.GetField(fields.NumBrrLocalAcid_cat, "NumBrrLocalAcid_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumBrrLocalAcid_cat")
            Else
                NumBrrLocalAcid_cat = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the NumLogrLocalAcid_cat property
    Public Overridable Property s_NumLogrLocalAcid_cat() As String
        Get
            If IsColumnNull("NumLogrLocalAcid_cat") Then
                Return String.Empty
            End If
            ' Integer mapping like NumBrrLocalAcid_cat. NumEnd_cat further down is a String
            ' column, so the two numeric-looking fields accept different input.
            Return GetIntegerAsString(MyBase.GetField(fields.NumLogrLocalAcid_cat, "NumLogrLocalAcid_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumLogrLocalAcid_cat")
            Else
                NumLogrLocalAcid_cat = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the DataAtendAtestado_cat property
    Public Overridable Property s_DataAtendAtestado_cat() As String
        Get
            If IsColumnNull("DataAtendAtestado_cat") Then
                Return String.Empty
            End If
            ' Dates are formatted by GetDateTimeAsString and parsed by SetDateTimeAsString. The
            ' two must agree on format, or a date read and written back unchanged may not parse to
            ' the same value.
            Return GetDateTimeAsString(MyBase.GetField(fields.DataAtendAtestado_cat, "DataAtendAtestado_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataAtendAtestado_cat")
            Else
                ' Non-empty text is parsed as a date and assigned through the typed
                ' DataAtendAtestado_cat property. Empty text leaves the column null rather than
                ' setting a default date.
                DataAtendAtestado_cat = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the HoraAtendAtestado_cat property
    Public Overridable Property s_HoraAtendAtestado_cat() As String
        Get
            If IsColumnNull("HoraAtendAtestado_cat") Then
                Return String.Empty
            End If
            ' The attendance time is kept apart from its date as an Integer column. Each has its
            ' own null state, so clearing one through its s_ property leaves the other untouched.
            Return GetIntegerAsString(MyBase.GetField(fields.HoraAtendAtestado_cat, "HoraAtendAtestado_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("HoraAtendAtestado_cat")
            Else
                HoraAtendAtestado_cat = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the IndInternacao_cat property
    Public Overridable Property s_IndInternacao_cat() As String
        Get
            If IsColumnNull("IndInternacao_cat") Then
                Return String.Empty
            End If
            ' Boolean flag with the same null, true and false handling as the other Ind flags.
            Return GetBooleanAsString(MyBase.GetField(fields.IndInternacao_cat, "IndInternacao_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("IndInternacao_cat")
            Else
                IndInternacao_cat = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the DurTratamento_cat property
    Public Overridable Property s_DurTratamento_cat() As String
        Get
            If IsColumnNull("DurTratamento_cat") Then
                Return String.Empty
            End If
            ' Integer column whose text form is the number itself, with empty text meaning null
            ' rather than zero. Setting "0" stores a zero, not a null.
            Return GetIntegerAsString(MyBase.GetField(fields.DurTratamento_cat, "DurTratamento_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DurTratamento_cat")
            Else
                DurTratamento_cat = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the IndAfastamento_cat property
    Public Overridable Property s_IndAfastamento_cat() As String
        Get
            If IsColumnNull("IndAfastamento_cat") Then
                Return String.Empty
            End If
            ' Independent Boolean flag. Nothing here ties it to DurTratamento_cat or any other
            ' column.
            Return GetBooleanAsString(MyBase.GetField(fields.IndAfastamento_cat, "IndAfastamento_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("IndAfastamento_cat")
            Else
                IndAfastamento_cat = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the DiagProvavel_cat property
    Public Overridable Property s_DiagProvavel_cat() As String
        Get
            If IsColumnNull("DiagProvavel_cat") Then
                Return String.Empty
            End If
            ' Free-text diagnosis, stored through the String helpers with empty input becoming
            ' null.
            Return GetStringAsString(MyBase.GetField(fields.DiagProvavel_cat, "DiagProvavel_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DiagProvavel_cat")
            Else
                DiagProvavel_cat = SetStringAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the CodCID_cat property
    Public Overridable Property s_CodCID_cat() As String
        Get
            If IsColumnNull("CodCID_cat") Then
                Return String.Empty
            End If
            ' The code is kept as text, so no numeric conversion applies and any non-empty string
            ' is passed to SetStringAsString.
            Return GetStringAsString(MyBase.GetField(fields.CodCID_cat, "CodCID_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodCID_cat")
            Else
                CodCID_cat = SetStringAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the CRMMedico_cat property
    Public Overridable Property s_CRMMedico_cat() As String
        Get
            If IsColumnNull("CRMMedico_cat") Then
                Return String.Empty
            End If
            ' String column, like UFMedico_cat below. Each of the two is nulled separately when
            ' given empty text.
            Return GetStringAsString(MyBase.GetField(fields.CRMMedico_cat, "CRMMedico_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CRMMedico_cat")
            Else
                CRMMedico_cat = SetStringAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the UFMedico_cat property
    Public Overridable Property s_UFMedico_cat() As String
        Get
            If IsColumnNull("UFMedico_cat") Then
                Return String.Empty
            End If
            ' String column mapped the same way as CRMMedico_cat.
            Return GetStringAsString(MyBase.GetField(fields.UFMedico_cat, "UFMedico_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("UFMedico_cat")
            Else
                UFMedico_cat = SetStringAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the Observacao_cat property
    Public Overridable Property s_Observacao_cat() As String
        Get
            If IsColumnNull("Observacao_cat") Then
                Return String.Empty
            End If
            ' As with other text columns, a blank observation cannot be saved as an empty string;
            ' it becomes null.
            Return GetStringAsString(MyBase.GetField(fields.Observacao_cat, "Observacao_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Observacao_cat")
            Else
                Observacao_cat = SetStringAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the NumCatOrigem_cat property
    Public Overridable Property s_NumCatOrigem_cat() As String
        Get
            If IsColumnNull("NumCatOrigem_cat") Then
                Return String.Empty
            End If
            ' The reference number is an Integer column, so the text must be numeric; empty text
            ' clears the reference by nulling the column.
            Return GetIntegerAsString(MyBase.GetField(fields.NumCatOrigem_cat, "NumCatOrigem_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumCatOrigem_cat")
            Else
                NumCatOrigem_cat = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the DataAlt_cat property
    Public Overridable Property s_DataAlt_cat() As String
        Get
            If IsColumnNull("DataAlt_cat") Then
                Return String.Empty
            End If
            ' DateTime column mapped with the same helpers as the other date properties, so it
            ' shares their format.
            Return GetDateTimeAsString(MyBase.GetField(fields.DataAlt_cat, "DataAlt_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataAlt_cat")
            Else
                DataAlt_cat = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the UsrAlt_cat property
    Public Overridable Property s_UsrAlt_cat() As String
        Get
            If IsColumnNull("UsrAlt_cat") Then
                Return String.Empty
            End If
            ' String column; the value is whatever text the caller assigns, passed through
            ' SetStringAsString.
            Return GetStringAsString(MyBase.GetField(fields.UsrAlt_cat, "UsrAlt_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("UsrAlt_cat")
            Else
                UsrAlt_cat = SetStringAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the DataAcidente_Cat property
    Public Overridable Property s_DataAcidente_Cat() As String
        Get
            If IsColumnNull("DataAcidente_Cat") Then
                Return String.Empty
            End If
            ' This property, its column literal and its fields member all spell the suffix as
            ' "_Cat" with a capital C, unlike most properties here. Keep that spelling consistent
            ' across all of them when editing.
            Return GetDateTimeAsString(MyBase.GetField(fields.DataAcidente_Cat, "DataAcidente_Cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataAcidente_Cat")
            Else
                DataAcidente_Cat = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the NumEnd_cat property
    Public Overridable Property s_NumEnd_cat() As String
        Get
            If IsColumnNull("NumEnd_cat") Then
                Return String.Empty
            End If
            ' NumEnd_cat is a String column, unlike the Integer-mapped NumBrrLocalAcid_cat and
            ' NumLogrLocalAcid_cat, so text such as letters is accepted here.
            Return GetStringAsString(MyBase.GetField(fields.NumEnd_cat, "NumEnd_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumEnd_cat")
            Else
                NumEnd_cat = SetStringAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the Anexos_cat property
    Public Overridable Property s_Anexos_cat() As String
        Get
            If IsColumnNull("Anexos_cat") Then
                Return String.Empty
            End If
            ' Byte column; its value is handled as a small number, not as a list or text.
            Return GetByteAsString(MyBase.GetField(fields.Anexos_cat, "Anexos_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Anexos_cat")
            Else
                Anexos_cat = SetByteAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the CodLesao_cat property
    Public Overridable Property s_CodLesao_cat() As String
        Get
            If IsColumnNull("CodLesao_cat") Then
                Return String.Empty
            End If
            ' The lesion code is stored as text here, while its companion TipoLesao_cat below is a
            ' Short. Each keeps its own null state.
            Return GetStringAsString(MyBase.GetField(fields.CodLesao_cat, "CodLesao_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodLesao_cat")
            Else
                CodLesao_cat = SetStringAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the TipoLesao_cat property
    Public Overridable Property s_TipoLesao_cat() As String
        Get
            If IsColumnNull("TipoLesao_cat") Then
                Return String.Empty
            End If
            ' Short helpers are used here, the same as the other TipoTab columns paired with a
            ' code column.
            Return GetShortAsString(MyBase.GetField(fields.TipoLesao_cat, "TipoLesao_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoLesao_cat")
            Else
                TipoLesao_cat = SetShortAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the CatEmitida_cat property
    Public Overridable Property s_CatEmitida_cat() As String
        Get
            If IsColumnNull("CatEmitida_cat") Then
                Return String.Empty
            End If
            ' Byte column, converted with the same Byte helpers as Tipo_cat.
            Return GetByteAsString(MyBase.GetField(fields.CatEmitida_cat, "CatEmitida_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CatEmitida_cat")
            Else
                CatEmitida_cat = SetByteAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the ObservEmitente_cat property
    Public Overridable Property s_ObservEmitente_cat() As String
        Get
            If IsColumnNull("ObservEmitente_cat") Then
                Return String.Empty
            End If
            ' Free-text column; empty input becomes null, as with the other observation field.
            Return GetStringAsString(MyBase.GetField(fields.ObservEmitente_cat, "ObservEmitente_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ObservEmitente_cat")
            Else
                ObservEmitente_cat = SetStringAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the DescCompLesao_cat property
    Public Overridable Property s_DescCompLesao_cat() As String
        Get
            If IsColumnNull("DescCompLesao_cat") Then
                Return String.Empty
            End If
            ' String column that complements the lesion code; it is read and written independently
            ' of CodLesao_cat.
            Return GetStringAsString(MyBase.GetField(fields.DescCompLesao_cat, "DescCompLesao_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DescCompLesao_cat")
            Else
                DescCompLesao_cat = SetStringAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the DataObito_cat property
    Public Overridable Property s_DataObito_cat() As String
        Get
            If IsColumnNull("DataObito_cat") Then
                Return String.Empty
            End If
            ' The death date is a separate DateTime column from the IndObito_cat flag. Setting one
            ' through its s_ property does not change the other.
            Return GetDateTimeAsString(MyBase.GetField(fields.DataObito_cat, "DataObito_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataObito_cat")
            Else
                DataObito_cat = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the EmpLocAcid_cat property
    Public Overridable Property s_EmpLocAcid_cat() As String
        Get
            If IsColumnNull("EmpLocAcid_cat") Then
                Return String.Empty
            End If
            ' Short column, so text must convert to a value in the Short range for
            ' SetShortAsString to produce a value.
            Return GetShortAsString(MyBase.GetField(fields.EmpLocAcid_cat, "EmpLocAcid_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("EmpLocAcid_cat")
            Else
                EmpLocAcid_cat = SetShortAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the CodParteAtingida_Cat property
    Public Overridable Property s_CodParteAtingida_Cat() As String
        Get
            If IsColumnNull("CodParteAtingida_Cat") Then
                Return String.Empty
            End If
            ' Another "_Cat" column with a capital C; the literals and the fields member must keep
            ' that exact spelling.
            Return GetStringAsString(MyBase.GetField(fields.CodParteAtingida_Cat, "CodParteAtingida_Cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodParteAtingida_Cat")
            Else
                CodParteAtingida_Cat = SetStringAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the TipoTabParteAtingida_Cat property
    Public Overridable Property s_TipoTabParteAtingida_Cat() As String
        Get
            If IsColumnNull("TipoTabParteAtingida_Cat") Then
                Return String.Empty
            End If
            ' Short column that accompanies CodParteAtingida_Cat; each of the pair can be nulled
            ' on its own.
            Return GetShortAsString(MyBase.GetField(fields.TipoTabParteAtingida_Cat, "TipoTabParteAtingida_Cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoTabParteAtingida_Cat")
            Else
                TipoTabParteAtingida_Cat = SetShortAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the Lateralidade_cat property
    Public Overridable Property s_Lateralidade_cat() As String
        Get
            If IsColumnNull("Lateralidade_cat") Then
                Return String.Empty
            End If
            ' Byte column; its text form is a number within the Byte range.
            Return GetByteAsString(MyBase.GetField(fields.Lateralidade_cat, "Lateralidade_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Lateralidade_cat")
            Else
                Lateralidade_cat = SetByteAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the CodAgenteCausador_Cat property
    Public Overridable Property s_CodAgenteCausador_Cat() As String
        Get
            If IsColumnNull("CodAgenteCausador_Cat") Then
                Return String.Empty
            End If
            ' The code is kept as text, paired with the Short-typed TipoTabAgenteCausador_Cat
            ' below.
            Return GetStringAsString(MyBase.GetField(fields.CodAgenteCausador_Cat, "CodAgenteCausador_Cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodAgenteCausador_Cat")
            Else
                CodAgenteCausador_Cat = SetStringAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the TipoTabAgenteCausador_Cat property
    Public Overridable Property s_TipoTabAgenteCausador_Cat() As String
        Get
            If IsColumnNull("TipoTabAgenteCausador_Cat") Then
                Return String.Empty
            End If
            ' Uses the Short helpers, matching the other TipoTab columns, so all type-table
            ' selectors share one numeric type.
            Return GetShortAsString(MyBase.GetField(fields.TipoTabAgenteCausador_Cat, "TipoTabAgenteCausador_Cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoTabAgenteCausador_Cat")
            Else
                TipoTabAgenteCausador_Cat = SetShortAsString(Value)
            End If
        End Set
    End Property

    '    'default mapping for the DscLograd_cat property
    Public Overridable Property s_DscLograd_cat() As String
        Get
            If IsColumnNull("DscLograd_cat") Then
                Return String.Empty
            End If
            ' String column handled like the other text fields: a null column reads as empty text,
            ' and empty text written back nulls the column.
            Return GetStringAsString(MyBase.GetField(fields.DscLograd_cat, "DscLograd_cat"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DscLograd_cat")
            Else
                DscLograd_cat = SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

End Class
