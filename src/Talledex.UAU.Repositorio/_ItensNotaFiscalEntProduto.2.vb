' Exposes the columns of one data row as Overridable properties on an abstract SqlClientEntity
' subclass, so it is used only through a derived class. Each typed property passes a member of
' fields together with the matching column name string to GetField. It then converts the value
' with a type-specific GetX or SetX helper. Four Double totals have getters only. The s_
' properties give a text view of other columns: a null column reads as an empty string, and an
' empty string writes a null. Any other text is converted by a SetXAsString helper and assigned
' through the typed property, so overrides of that property still run.
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports UAUADODB

''' -----------------------------------------------------------------------------
''' Project	 : Talledex.UAU.Repositorio
''' Class	 : _ItensNotaFiscalEntProduto
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' This class represents the properties and methods of a row in the 
''' ITENSNOTAFISCALEN_PRODUTOS table.
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------

Partial Public MustInherit Class _ItensNotaFiscalEntProduto
    Inherits SqlClientEntity

#Region "Console Code Generator"

    ' WARNING: THIS REGION IS MAINTAINED BY THE CODE GENERATOR.
    '          YOU SHOULD NOT ATTEMPT TO EDIT OR REMOVE THESE COMMENTS.

#Region "Column Properties"

    ''' <summary>
    ''' Read and write use the same GetField call, and its two arguments must name the same column.
    ''' Renaming the column means changing both arguments in the getter and in the setter. The value
    ''' moves as a Double through GetDouble and SetDouble.
    ''' </summary>
    Public Overridable Property ValOutrasIPIDespAcess_infep() As Double
        Get
            Return GetDouble(GetField(fields.ValOutrasIPIDespAcess_infep, "ValOutrasIPIDespAcess_infep"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValOutrasIPIDespAcess_infep, "ValOutrasIPIDespAcess_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Built like the property above: the Double goes straight to SetDouble, and this class makes
    ''' no range or sign check. Zero or a negative value is passed on just like any other.
    ''' </summary>
    Public Overridable Property ValIsentaIPIDespAcess_infep() As Double
        Get
            Return GetDouble(GetField(fields.ValIsentaIPIDespAcess_infep, "ValIsentaIPIDespAcess_infep"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValIsentaIPIDespAcess_infep, "ValIsentaIPIDespAcess_infep"), Value)
        End Set
    End Property

    ' Read only property
    Public Overridable ReadOnly Property ValTotBaseIPI_infep() As Double
        Get
            ' Only a getter exists, so code using this class can read this total but has no
            ' property here to assign it. Whatever fills the column does so outside these
            ' properties.
            Return GetDouble(GetField(fields.ValTotBaseIPI_infep, "ValTotBaseIPI_infep"))
        End Get
    End Property

    ' Read only property
    Public Overridable ReadOnly Property ValTotIPI_infep() As Double
        Get
            ' Another getter-only Double, read through GetField the same way as the writable
            ' columns. Making it writable would need a Set block that calls SetDouble with the
            ' same two GetField arguments.
            Return GetDouble(GetField(fields.ValTotIPI_infep, "ValTotIPI_infep"))
        End Get
    End Property

    ' Read only property
    Public Overridable ReadOnly Property ValTotOutrasIPI_infep() As Double
        Get
            ' Getter-only, like the two totals above, so no assignment to this column is possible
            ' through this class.
            Return GetDouble(GetField(fields.ValTotOutrasIPI_infep, "ValTotOutrasIPI_infep"))
        End Get
    End Property

    ' Read only property
    Public Overridable ReadOnly Property ValTotIsentaIPI_infep() As Double
        Get
            ' Last of the four getter-only totals, read with GetDouble like the others.
            Return GetDouble(GetField(fields.ValTotIsentaIPI_infep, "ValTotIsentaIPI_infep"))
        End Get
    End Property

    ''' <summary>
    ''' Int16 property, so a value must lie between -32768 and 32767. A wider value either fails to
    ''' compile under Option Strict or throws an OverflowException when Visual Basic narrows it for
    ''' this setter. GetShort reads the same width back.
    ''' </summary>
    Public Overridable Property NumMscPlc_infep() As Int16
        Get
            Return GetShort(GetField(fields.NumMscPlc_infep, "NumMscPlc_infep"))
        End Get
        Set(ByVal Value As Int16)
            SetShort(GetField(fields.NumMscPlc_infep, "NumMscPlc_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same Int16 width and range as the property above, read with GetShort and written with
    ''' SetShort.
    ''' </summary>
    Public Overridable Property AnoPlc_infep() As Int16
        Get
            Return GetShort(GetField(fields.AnoPlc_infep, "AnoPlc_infep"))
        End Get
        Set(ByVal Value As Int16)
            SetShort(GetField(fields.AnoPlc_infep, "AnoPlc_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column passed through GetString and SetString. This class adds no trimming, length
    ''' limit or null mapping of its own, unlike the s_ text properties further down.
    ''' </summary>
    Public Overridable Property ContaPlc_infep() As String
        Get
            Return GetString(GetField(fields.ContaPlc_infep, "ContaPlc_infep"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(fields.ContaPlc_infep, "ContaPlc_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Plain string column with the same GetString and SetString pairing. An empty string is passed
    ''' on as given rather than turned into a null.
    ''' </summary>
    Public Overridable Property STCBS_infep() As String
        Get
            Return GetString(GetField(fields.STCBS_infep, "STCBS_infep"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(fields.STCBS_infep, "STCBS_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 column, so values up to 2147483647 fit. It is read with GetInteger and written with
    ''' SetInteger.
    ''' </summary>
    Public Overridable Property NumSTCBS_infep() As Int32
        Get
            Return GetInteger(GetField(fields.NumSTCBS_infep, "NumSTCBS_infep"))
        End Get
        Set(ByVal Value As Int32)
            SetInteger(GetField(fields.NumSTCBS_infep, "NumSTCBS_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column handled like the other plain string properties. Nothing here ties its value to
    ''' NumCTCBS_infep below; each column is set on its own.
    ''' </summary>
    Public Overridable Property ClassTribCBS_infep() As String
        Get
            Return GetString(GetField(fields.ClassTribCBS_infep, "ClassTribCBS_infep"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(fields.ClassTribCBS_infep, "ClassTribCBS_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 column using the GetInteger and SetInteger pair, with the same range as
    ''' NumSTCBS_infep.
    ''' </summary>
    Public Overridable Property NumCTCBS_infep() As Int32
        Get
            Return GetInteger(GetField(fields.NumCTCBS_infep, "NumCTCBS_infep"))
        End Get
        Set(ByVal Value As Int32)
            SetInteger(GetField(fields.NumCTCBS_infep, "NumCTCBS_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' From here to the end of the region, each Double property follows one pattern: GetDouble over
    ''' GetField for reads and SetDouble for writes. No property reads or recomputes another, so
    ''' values that belong together must each be set by the caller.
    ''' </summary>
    Public Overridable Property PorcCBS_infep() As Double
        Get
            Return GetDouble(GetField(fields.PorcCBS_infep, "PorcCBS_infep"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.PorcCBS_infep, "PorcCBS_infep"), Value)
        End Set
    End Property

    Public Overridable Property PorcCBSEfetiva_infep() As Double
        Get
            Return GetDouble(GetField(fields.PorcCBSEfetiva_infep, "PorcCBSEfetiva_infep"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.PorcCBSEfetiva_infep, "PorcCBSEfetiva_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column with the same read and write pattern. Setting it does not change the related
    ''' Efetiva property that follows.
    ''' </summary>
    Public Overridable Property PorcIBSUF_infep() As Double
        Get
            Return GetDouble(GetField(fields.PorcIBSUF_infep, "PorcIBSUF_infep"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.PorcIBSUF_infep, "PorcIBSUF_infep"), Value)
        End Set
    End Property

    Public Overridable Property PorcIBSUFEfetiva_infep() As Double
        Get
            Return GetDouble(GetField(fields.PorcIBSUFEfetiva_infep, "PorcIBSUFEfetiva_infep"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.PorcIBSUFEfetiva_infep, "PorcIBSUFEfetiva_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column written only through SetDouble. No other property in this class is updated
    ''' when it changes.
    ''' </summary>
    Public Overridable Property PorcIBSMunicipio_infep() As Double
        Get
            Return GetDouble(GetField(fields.PorcIBSMunicipio_infep, "PorcIBSMunicipio_infep"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.PorcIBSMunicipio_infep, "PorcIBSMunicipio_infep"), Value)
        End Set
    End Property

    Public Overridable Property PorcIBSMunicipioEfetiva_infep() As Double
        Get
            Return GetDouble(GetField(fields.PorcIBSMunicipioEfetiva_infep, "PorcIBSMunicipioEfetiva_infep"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.PorcIBSMunicipioEfetiva_infep, "PorcIBSMunicipioEfetiva_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column. The value columns below are separate columns and are not derived from this
    ''' one by this class.
    ''' </summary>
    Public Overridable Property ValBaseCBSIBS_infep() As Double
        Get
            Return GetDouble(GetField(fields.ValBaseCBSIBS_infep, "ValBaseCBSIBS_infep"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValBaseCBSIBS_infep, "ValBaseCBSIBS_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored exactly as assigned, so nothing here computes it from other properties such as
    ''' ValBaseCBSIBS_infep.
    ''' </summary>
    Public Overridable Property ValCBS_infep() As Double
        Get
            Return GetDouble(GetField(fields.ValCBS_infep, "ValCBS_infep"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValCBS_infep, "ValCBS_infep"), Value)
        End Set
    End Property

    Public Overridable Property ValIBSUF_infep() As Double
        Get
            Return GetDouble(GetField(fields.ValIBSUF_infep, "ValIBSUF_infep"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValIBSUF_infep, "ValIBSUF_infep"), Value)
        End Set
    End Property

    Public Overridable Property ValIBSMunicipio_infep() As Double
        Get
            Return GetDouble(GetField(fields.ValIBSMunicipio_infep, "ValIBSMunicipio_infep"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValIBSMunicipio_infep, "ValIBSMunicipio_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column with the shared GetDouble and SetDouble pattern, independent of
    ''' PorcentReducaoIBS_infep below.
    ''' </summary>
    Public Overridable Property PorcentReducaoCBS_infep() As Double
        Get
            Return GetDouble(GetField(fields.PorcentReducaoCBS_infep, "PorcentReducaoCBS_infep"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.PorcentReducaoCBS_infep, "PorcentReducaoCBS_infep"), Value)
        End Set
    End Property

    Public Overridable Property PorcentReducaoIBS_infep() As Double
        Get
            Return GetDouble(GetField(fields.PorcentReducaoIBS_infep, "PorcentReducaoIBS_infep"))
        End Get
        Set(ByVal Value As Double)
            ' Last column in the region. Its setter calls SetDouble with the same GetField
            ' arguments as its getter, like every writable property above.
            SetDouble(GetField(fields.PorcentReducaoIBS_infep, "PorcentReducaoIBS_infep"), Value)
        End Set
    End Property

#End Region

#End Region

#Region "String Properties"

    ''' <summary>
    ''' Text view of Empresa_infep, a column held as a short. Through this property, empty text and
    ''' a null column stand for each other in both directions.
    ''' </summary>
    Public Overridable Property s_Empresa_infep() As String
        Get
            ' The null test uses only the column name string and runs before GetField is called,
            ' so a null column never reaches GetShortAsString.
            If Me.IsColumnNull("Empresa_infep") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.Empresa_infep, "Empresa_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, = between strings treats Nothing as equal to String.Empty, so
            ' assigning Nothing here also nulls the column. Text of only spaces is not empty and
            ' goes on to the conversion below.
            If String.Empty = Value Then
                SetColumnNull("Empresa_infep")
            Else
                ' The converted value is assigned through the Overridable Empresa_infep property
                ' rather than written directly. A derived class that overrides that property
                ' therefore sees this assignment too.
                Me.Empresa_infep = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer-backed text view. Example: assigning "" calls SetColumnNull("NumNfe_infep"), while
    ''' any other text goes through SetIntegerAsString into NumNfe_infep.
    ''' </summary>
    Public Overridable Property s_NumNfe_infep() As String
        Get
            If Me.IsColumnNull("NumNfe_infep") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumNfe_infep, "NumNfe_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumNfe_infep")
            Else
                Me.NumNfe_infep = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same integer text view as above, for Num_infep, with the same null-to-empty mapping on read.
    ''' </summary>
    Public Overridable Property s_Num_infep() As String
        Get
            If Me.IsColumnNull("Num_infep") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.Num_infep, "Num_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Num_infep")
            Else
                Me.Num_infep = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Although this column already holds text, writing an empty string stores a null rather than
    ''' an empty value. Code that needs a real empty string in the column cannot store it through
    ''' this property.
    ''' </summary>
    Public Overridable Property s_NumProd_infep() As String
        Get
            If Me.IsColumnNull("NumProd_infep") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.NumProd_infep, "NumProd_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumProd_infep")
            Else
                Me.NumProd_infep = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column behind the same text view, so clearing the description with "" leaves the
    ''' column null.
    ''' </summary>
    Public Overridable Property s_DescrProd_infep() As String
        Get
            If Me.IsColumnNull("DescrProd_infep") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.DescrProd_infep, "DescrProd_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DescrProd_infep")
            Else
                Me.DescrProd_infep = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same string text view, where "" and Nothing both become a null column.
    ''' </summary>
    Public Overridable Property s_Unid_infep() As String
        Get
            If Me.IsColumnNull("Unid_infep") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Unid_infep, "Unid_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Unid_infep")
            Else
                Me.Unid_infep = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Worked case: assigning "" calls SetColumnNull("Qtde_infep") and leaves Qtde_infep untouched.
    ''' Assigning any other text hands it to SetDoubleAsString and stores the result through
    ''' Qtde_infep.
    ''' </summary>
    Public Overridable Property s_Qtde_infep() As String
        Get
            If Me.IsColumnNull("Qtde_infep") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.Qtde_infep, "Qtde_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Qtde_infep")
            Else
                Me.Qtde_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed text view using GetDoubleAsString on read and SetDoubleAsString on write.
    ''' </summary>
    Public Overridable Property s_ValUnit_infep() As String
        Get
            If Me.IsColumnNull("ValUnit_infep") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValUnit_infep, "ValUnit_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValUnit_infep")
            Else
                Me.ValUnit_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Double text view. A null column shows as an empty string, not as any number.
    ''' </summary>
    Public Overridable Property s_PorcDescProd_infep() As String
        Get
            If Me.IsColumnNull("PorcDescProd_infep") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcDescProd_infep, "PorcDescProd_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PorcDescProd_infep")
            Else
                Me.PorcDescProd_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double text view. The read checks IsColumnNull before calling GetField, as in every s_
    ''' getter here.
    ''' </summary>
    Public Overridable Property s_ValTotProd_infep() As String
        Get
            If Me.IsColumnNull("ValTotProd_infep") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValTotProd_infep, "ValTotProd_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValTotProd_infep")
            Else
                Me.ValTotProd_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property uses the _Infep casing, and its null check, GetField and SetColumnNull calls
    ''' all spell the column the same way.
    ''' </summary>
    Public Overridable Property s_PorcIPI_Infep() As String
        Get
            If Me.IsColumnNull("PorcIPI_Infep") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcIPI_Infep, "PorcIPI_Infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PorcIPI_Infep")
            Else
                Me.PorcIPI_Infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double text view for ValIpi_infep, with the usual null-to-empty mapping on read and
    ''' empty-to-null mapping on write.
    ''' </summary>
    Public Overridable Property s_ValIpi_infep() As String
        Get
            If Me.IsColumnNull("ValIpi_infep") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValIpi_infep, "ValIpi_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValIpi_infep")
            Else
                Me.ValIpi_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Handled by the Byte pair GetByteAsString and SetByteAsString, unlike the Double columns
    ''' around it.
    ''' </summary>
    Public Overridable Property s_IpiIncideICMS_infep() As String
        Get
            If Me.IsColumnNull("IpiIncideICMS_infep") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.IpiIncideICMS_infep, "IpiIncideICMS_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("IpiIncideICMS_infep")
            Else
                Me.IpiIncideICMS_infep = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double text view spelled with _Infep, like PorcIPI_Infep, and consistent across all four
    ''' uses of the name.
    ''' </summary>
    Public Overridable Property s_PorcICMS_Infep() As String
        Get
            If Me.IsColumnNull("PorcICMS_Infep") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcICMS_Infep, "PorcICMS_Infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PorcICMS_Infep")
            Else
                Me.PorcICMS_Infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double text view. Assigning through PorcReduc_Infep means an override of that property runs
    ''' on every non-empty write.
    ''' </summary>
    Public Overridable Property s_PorcReduc_Infep() As String
        Get
            If Me.IsColumnNull("PorcReduc_Infep") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcReduc_Infep, "PorcReduc_Infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PorcReduc_Infep")
            Else
                Me.PorcReduc_Infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Double text view, with the same _Infep spelling throughout.
    ''' </summary>
    Public Overridable Property s_ValBaseIcms_Infep() As String
        Get
            If Me.IsColumnNull("ValBaseIcms_Infep") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValBaseIcms_Infep, "ValBaseIcms_Infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValBaseIcms_Infep")
            Else
                Me.ValBaseIcms_Infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double text view. An empty assignment nulls the column instead of storing zero.
    ''' </summary>
    Public Overridable Property s_ValIcmsProd_infep() As String
        Get
            If Me.IsColumnNull("ValIcmsProd_infep") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValIcmsProd_infep, "ValIcmsProd_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValIcmsProd_infep")
            Else
                Me.ValIcmsProd_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column behind the text view, so "" and Nothing both write a null.
    ''' </summary>
    Public Overridable Property s_St_infep() As String
        Get
            If Me.IsColumnNull("St_infep") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.St_infep, "St_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("St_infep")
            Else
                Me.St_infep = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String text view; non-empty text passes through SetStringAsString before reaching
    ''' ClassFisc_infep.
    ''' </summary>
    Public Overridable Property s_ClassFisc_infep() As String
        Get
            If Me.IsColumnNull("ClassFisc_infep") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.ClassFisc_infep, "ClassFisc_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ClassFisc_infep")
            Else
                Me.ClassFisc_infep = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Last text view, for a Double column, following the same null and empty rules as the others.
    ''' </summary>
    Public Overridable Property s_ValOutras_infep() As String
        Get
            If Me.IsColumnNull("ValOutras_infep") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValOutras_infep, "ValOutras_infep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValOutras_infep")
            Else
                ' Non-empty text reaches ValOutras_infep only after SetDoubleAsString converts it.
                Me.ValOutras_infep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

#End Region

End Class ' End of Class
