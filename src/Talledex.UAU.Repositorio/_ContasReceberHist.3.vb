' Exposes every column of this entity as a string property layered over a typed property of the
' same name, so every column can be read and written as text. Each getter first asks IsColumnNull
' for the column's string name and returns String.Empty when it is null. Otherwise it reads the
' stored value through GetField, passing both the fields enumeration member and the column name,
' and formats it with the converter for the column's type: string, Short, Integer, Double,
' DateTime or Byte. Each setter runs the other way: empty text marks the column null through
' SetColumnNull, and any other text is parsed by the matching Set...AsString helper and assigned
' to the typed property. Null and empty text therefore stand for each other in both directions,
' and the properties keep no state of their own.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ContasReceberHist
    Inherits SqlClientEntity

#Region "Data Properties"

    ''' <summary>
    ''' Text view of the string column Cap_Prc, and the template every later property copies. Being
    ''' Overridable, a subclass may replace the text mapping for this one column without touching
    ''' the others.
    ''' </summary>
    Public Overridable Property s_Cap_Prc() As String
        Get
            ' The null test comes before GetField, so a null column never reaches the converter
            ' and always reads back as String.Empty.
            If IsColumnNull("Cap_Prc") Then
                Return String.Empty
            Else
                ' The enumeration member and the string literal must name the same column as the
                ' IsColumnNull check above. When adding or renaming a property, keep all three
                ' names and the setter's column name in step.
                Return GetStringAsString(MyBase.GetField(fields.Cap_Prc, "Cap_Prc"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also takes this branch and nulls the column instead of passing Nothing to the
            ' converter.
            If String.Empty = Value Then
                SetColumnNull("Cap_Prc")
            Else
                ' Writes through the typed Cap_Prc property rather than the raw field, so text
                ' input takes the same assignment path as typed code.
                Me.Cap_Prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column exposed as text. Example: if TotParc_Prc is null the getter gives "", and
    ''' assigning that "" back calls SetColumnNull, so a null survives a read-then-write round trip
    ''' unchanged.
    ''' </summary>
    Public Overridable Property s_TotParc_Prc() As String
        Get
            If IsColumnNull("TotParc_Prc") Then
                Return String.Empty
            Else
                ' GetShortAsString formats the stored Short only after the null check, so the
                ' formatter never sees a database null.
                Return GetShortAsString(MyBase.GetField(fields.TotParc_Prc, "TotParc_Prc"))
            End If
        End Get
        Set(ByVal Value As String)
            ' A blank string of spaces is not equal to String.Empty, so it skips this branch and
            ' goes to SetShortAsString like any other text.
            If String.Empty = Value Then
                SetColumnNull("TotParc_Prc")
            Else
                Me.TotParc_Prc = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column. The text form comes from GetDateTimeAsString and is parsed back by
    ''' SetDateTimeAsString, so the date format is set by those two helpers, not here.
    ''' </summary>
    Public Overridable Property s_DtParc_Prc() As String
        Get
            If IsColumnNull("DtParc_Prc") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(MyBase.GetField(fields.DtParc_Prc, "DtParc_Prc"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Clearing the date means assigning String.Empty (or Nothing). That nulls the column
            ' rather than storing any default date.
            If String.Empty = Value Then
                SetColumnNull("DtParc_Prc")
            Else
                Me.DtParc_Prc = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column. Formatting and parsing of the number, including its decimal separator, belong
    ''' to GetDoubleAsString and SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_ValorResiduo_Prc() As String
        Get
            If IsColumnNull("ValorResiduo_Prc") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(fields.ValorResiduo_Prc, "ValorResiduo_Prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValorResiduo_Prc")
            Else
                Me.ValorResiduo_Prc = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column with the same null-to-empty mapping as s_TotParc_Prc.
    ''' </summary>
    Public Overridable Property s_GrupoIdx_Prc() As String
        Get
            If IsColumnNull("GrupoIdx_Prc") Then
                Return String.Empty
            Else
                Return GetShortAsString(MyBase.GetField(fields.GrupoIdx_Prc, "GrupoIdx_Prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("GrupoIdx_Prc")
            Else
                Me.GrupoIdx_Prc = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column. Only the column name differs from s_GrupoIdx_Prc, so a copy-paste change must
    ''' update every one of the five places the name appears.
    ''' </summary>
    Public Overridable Property s_GrupoParc_Prc() As String
        Get
            If IsColumnNull("GrupoParc_Prc") Then
                Return String.Empty
            Else
                Return GetShortAsString(MyBase.GetField(fields.GrupoParc_Prc, "GrupoParc_Prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("GrupoParc_Prc")
            Else
                Me.GrupoParc_Prc = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column. The stored text passes through GetStringAsString on read and
    ''' SetStringAsString on write, so any trimming or padding those helpers apply shows up here.
    ''' </summary>
    Public Overridable Property s_StatusCbr_Prc() As String
        Get
            If IsColumnNull("StatusCbr_Prc") Then
                Return String.Empty
            Else
                ' Because a null column returns String.Empty, callers cannot tell a null value
                ' from an empty stored string through this property.
                Return GetStringAsString(MyBase.GetField(fields.StatusCbr_Prc, "StatusCbr_Prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("StatusCbr_Prc")
            Else
                Me.StatusCbr_Prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column with the same pattern as s_Cap_Prc.
    ''' </summary>
    Public Overridable Property s_CapCorrecaoAtr_Prc() As String
        Get
            If IsColumnNull("CapCorrecaoAtr_Prc") Then
                Return String.Empty
            Else
                Return GetStringAsString(MyBase.GetField(fields.CapCorrecaoAtr_Prc, "CapCorrecaoAtr_Prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapCorrecaoAtr_Prc")
            Else
                Me.CapCorrecaoAtr_Prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column. An empty assignment does not store an empty string; it nulls the column.
    ''' </summary>
    Public Overridable Property s_CapJuros_Prc() As String
        Get
            If IsColumnNull("CapJuros_Prc") Then
                Return String.Empty
            Else
                Return GetStringAsString(MyBase.GetField(fields.CapJuros_Prc, "CapJuros_Prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapJuros_Prc")
            Else
                Me.CapJuros_Prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column with the same pattern as s_Cap_Prc.
    ''' </summary>
    Public Overridable Property s_CapCorrecao_Prc() As String
        Get
            If IsColumnNull("CapCorrecao_Prc") Then
                Return String.Empty
            Else
                Return GetStringAsString(MyBase.GetField(fields.CapCorrecao_Prc, "CapCorrecao_Prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapCorrecao_Prc")
            Else
                Me.CapCorrecao_Prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column with the same pattern as s_Cap_Prc.
    ''' </summary>
    Public Overridable Property s_CapMulta_Prc() As String
        Get
            If IsColumnNull("CapMulta_Prc") Then
                Return String.Empty
            Else
                Return GetStringAsString(MyBase.GetField(fields.CapMulta_Prc, "CapMulta_Prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapMulta_Prc")
            Else
                Me.CapMulta_Prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column with the same pattern as s_Cap_Prc.
    ''' </summary>
    Public Overridable Property s_CapJurosAtr_Prc() As String
        Get
            If IsColumnNull("CapJurosAtr_Prc") Then
                Return String.Empty
            Else
                Return GetStringAsString(MyBase.GetField(fields.CapJurosAtr_Prc, "CapJurosAtr_Prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapJurosAtr_Prc")
            Else
                Me.CapJurosAtr_Prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column with the same pattern as s_Cap_Prc.
    ''' </summary>
    Public Overridable Property s_CapAcrescimo_Prc() As String
        Get
            If IsColumnNull("CapAcrescimo_Prc") Then
                Return String.Empty
            Else
                Return GetStringAsString(MyBase.GetField(fields.CapAcrescimo_Prc, "CapAcrescimo_Prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapAcrescimo_Prc")
            Else
                Me.CapAcrescimo_Prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column with the same pattern as s_Cap_Prc.
    ''' </summary>
    Public Overridable Property s_CapDesconto_Prc() As String
        Get
            If IsColumnNull("CapDesconto_Prc") Then
                Return String.Empty
            Else
                Return GetStringAsString(MyBase.GetField(fields.CapDesconto_Prc, "CapDesconto_Prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapDesconto_Prc")
            Else
                Me.CapDesconto_Prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column exposed as text. Reads go through GetByteAsString and writes through
    ''' SetByteAsString, so the text a caller assigns must be something that helper can turn into a
    ''' Byte.
    ''' </summary>
    Public Overridable Property s_Anexos_Prc() As String
        Get
            If IsColumnNull("Anexos_Prc") Then
                Return String.Empty
            Else
                Return GetByteAsString(MyBase.GetField(fields.Anexos_Prc, "Anexos_Prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Anexos_Prc")
            Else
                ' Writes the converted Byte through the typed Anexos_Prc property. Text that is
                ' non-empty is always handed to the converter, with no range check here.
                Me.Anexos_Prc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column with the same pattern as s_Cap_Prc.
    ''' </summary>
    Public Overridable Property s_CapDescontoAntec_Prc() As String
        Get
            If IsColumnNull("CapDescontoAntec_Prc") Then
                Return String.Empty
            Else
                Return GetStringAsString(MyBase.GetField(fields.CapDescontoAntec_Prc, "CapDescontoAntec_Prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapDescontoAntec_Prc")
            Else
                Me.CapDescontoAntec_Prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column name keeps its lower-case "_prc" ending in all three string uses and in the
    ''' enumeration member. Copy the names exactly as written rather than normalising them.
    ''' </summary>
    Public Overridable Property s_CapTaxaBol_prc() As String
        Get
            If IsColumnNull("CapTaxaBol_prc") Then
                Return String.Empty
            Else
                Return GetStringAsString(MyBase.GetField(fields.CapTaxaBol_prc, "CapTaxaBol_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapTaxaBol_prc")
            Else
                Me.CapTaxaBol_prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column. Like the other numeric properties, an empty value nulls the column instead of
    ''' storing zero.
    ''' </summary>
    Public Overridable Property s_ValorTaxaBol_prc() As String
        Get
            If IsColumnNull("ValorTaxaBol_prc") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(fields.ValorTaxaBol_prc, "ValorTaxaBol_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValorTaxaBol_prc")
            Else
                Me.ValorTaxaBol_prc = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column. Conversions go through GetIntegerAsString and SetIntegerAsString rather than
    ''' the Short helpers used for the smaller numeric columns.
    ''' </summary>
    Public Overridable Property s_NumCtp_prc() As String
        Get
            If IsColumnNull("NumCtp_prc") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(MyBase.GetField(fields.NumCtp_prc, "NumCtp_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumCtp_prc")
            Else
                Me.NumCtp_prc = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column with the same pattern as s_Anexos_Prc.
    ''' </summary>
    Public Overridable Property s_OrigemCusta_prc() As String
        Get
            If IsColumnNull("OrigemCusta_prc") Then
                Return String.Empty
            Else
                Return GetByteAsString(MyBase.GetField(fields.OrigemCusta_prc, "OrigemCusta_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("OrigemCusta_prc")
            Else
                Me.OrigemCusta_prc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column. Only the Byte helpers touch its value, so whatever text form SetByteAsString
    ''' accepts is the form callers must supply.
    ''' </summary>
    Public Overridable Property s_CobrarMulta_prc() As String
        Get
            If IsColumnNull("CobrarMulta_prc") Then
                Return String.Empty
            Else
                Return GetByteAsString(MyBase.GetField(fields.CobrarMulta_prc, "CobrarMulta_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CobrarMulta_prc")
            Else
                Me.CobrarMulta_prc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column with the same pattern as s_CobrarMulta_prc.
    ''' </summary>
    Public Overridable Property s_CobrarJurosAtr_prc() As String
        Get
            If IsColumnNull("CobrarJurosAtr_prc") Then
                Return String.Empty
            Else
                Return GetByteAsString(MyBase.GetField(fields.CobrarJurosAtr_prc, "CobrarJurosAtr_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CobrarJurosAtr_prc")
            Else
                Me.CobrarJurosAtr_prc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column with the same pattern as s_CobrarMulta_prc.
    ''' </summary>
    Public Overridable Property s_CobrarTxAdm_prc() As String
        Get
            If IsColumnNull("CobrarTxAdm_prc") Then
                Return String.Empty
            Else
                Return GetByteAsString(MyBase.GetField(fields.CobrarTxAdm_prc, "CobrarTxAdm_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CobrarTxAdm_prc")
            Else
                Me.CobrarTxAdm_prc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column with the same pattern as s_CobrarMulta_prc.
    ''' </summary>
    Public Overridable Property s_CobrarImposto_prc() As String
        Get
            If IsColumnNull("CobrarImposto_prc") Then
                Return String.Empty
            Else
                Return GetByteAsString(MyBase.GetField(fields.CobrarImposto_prc, "CobrarImposto_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CobrarImposto_prc")
            Else
                Me.CobrarImposto_prc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column with the same pattern as s_CobrarMulta_prc.
    ''' </summary>
    Public Overridable Property s_CobrarCorrecao_prc() As String
        Get
            If IsColumnNull("CobrarCorrecao_prc") Then
                Return String.Empty
            Else
                Return GetByteAsString(MyBase.GetField(fields.CobrarCorrecao_prc, "CobrarCorrecao_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CobrarCorrecao_prc")
            Else
                Me.CobrarCorrecao_prc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column with the same pattern as s_CobrarMulta_prc.
    ''' </summary>
    Public Overridable Property s_CobrarCPMF_prc() As String
        Get
            If IsColumnNull("CobrarCPMF_prc") Then
                Return String.Empty
            Else
                Return GetByteAsString(MyBase.GetField(fields.CobrarCPMF_prc, "CobrarCPMF_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CobrarCPMF_prc")
            Else
                Me.CobrarCPMF_prc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column with the same pattern as s_CobrarMulta_prc.
    ''' </summary>
    Public Overridable Property s_RepassarLocador_prc() As String
        Get
            If IsColumnNull("RepassarLocador_prc") Then
                Return String.Empty
            Else
                Return GetByteAsString(MyBase.GetField(fields.RepassarLocador_prc, "RepassarLocador_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("RepassarLocador_prc")
            Else
                Me.RepassarLocador_prc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column with the same pattern as s_ValorResiduo_Prc.
    ''' </summary>
    Public Overridable Property s_ValDescontoCusta_prc() As String
        Get
            If IsColumnNull("ValDescontoCusta_prc") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(fields.ValDescontoCusta_prc, "ValDescontoCusta_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValDescontoCusta_prc")
            Else
                Me.ValDescontoCusta_prc = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column with the same pattern as s_Cap_Prc.
    ''' </summary>
    Public Overridable Property s_CapDescontoCusta_prc() As String
        Get
            If IsColumnNull("CapDescontoCusta_prc") Then
                Return String.Empty
            Else
                Return GetStringAsString(MyBase.GetField(fields.CapDescontoCusta_prc, "CapDescontoCusta_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapDescontoCusta_prc")
            Else
                Me.CapDescontoCusta_prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column with the same pattern as s_ValorResiduo_Prc.
    ''' </summary>
    Public Overridable Property s_ValDescontoImposto_prc() As String
        Get
            If IsColumnNull("ValDescontoImposto_prc") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(fields.ValDescontoImposto_prc, "ValDescontoImposto_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValDescontoImposto_prc")
            Else
                Me.ValDescontoImposto_prc = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column with the same pattern as s_TotParc_Prc.
    ''' </summary>
    Public Overridable Property s_TotParcGrupo_prc() As String
        Get
            If IsColumnNull("TotParcGrupo_prc") Then
                Return String.Empty
            Else
                Return GetShortAsString(MyBase.GetField(fields.TotParcGrupo_prc, "TotParcGrupo_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TotParcGrupo_prc")
            Else
                Me.TotParcGrupo_prc = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column with the same pattern as s_DtParc_Prc.
    ''' </summary>
    Public Overridable Property s_DataCad_Prc() As String
        Get
            If IsColumnNull("DataCad_Prc") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(MyBase.GetField(fields.DataCad_Prc, "DataCad_Prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataCad_Prc")
            Else
                Me.DataCad_Prc = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Despite the leading "Dt" in its name, this column is read and written with the Byte helpers,
    ''' not the DateTime ones. Keep the helper pair matched to the column's real type when editing.
    ''' </summary>
    Public Overridable Property s_DtJurosComJuros_Prc() As String
        Get
            If IsColumnNull("DtJurosComJuros_Prc") Then
                Return String.Empty
            Else
                ' GetByteAsString formats the stored value, so the getter never produces a date
                ' string for this column.
                Return GetByteAsString(MyBase.GetField(fields.DtJurosComJuros_Prc, "DtJurosComJuros_Prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DtJurosComJuros_Prc")
            Else
                Me.DtJurosComJuros_Prc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column. An empty note is stored as null rather than as an empty string, and reads
    ''' back as String.Empty.
    ''' </summary>
    Public Overridable Property s_Obs_Prc() As String
        Get
            If IsColumnNull("Obs_Prc") Then
                Return String.Empty
            Else
                Return GetStringAsString(MyBase.GetField(fields.Obs_Prc, "Obs_Prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Obs_Prc")
            Else
                Me.Obs_Prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column with the same pattern as s_DtParc_Prc.
    ''' </summary>
    Public Overridable Property s_DataIniPeriodoAluguel_prc() As String
        Get
            If IsColumnNull("DataIniPeriodoAluguel_prc") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(MyBase.GetField(fields.DataIniPeriodoAluguel_prc, "DataIniPeriodoAluguel_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataIniPeriodoAluguel_prc")
            Else
                Me.DataIniPeriodoAluguel_prc = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column with the same pattern as s_Cap_Prc.
    ''' </summary>
    Public Overridable Property s_CapRepasse_Prc() As String
        Get
            If IsColumnNull("CapRepasse_Prc") Then
                Return String.Empty
            Else
                Return GetStringAsString(MyBase.GetField(fields.CapRepasse_Prc, "CapRepasse_Prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapRepasse_Prc")
            Else
                Me.CapRepasse_Prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column with the same pattern as s_TotParc_Prc.
    ''' </summary>
    Public Overridable Property s_NumeroBanco_prc() As String
        Get
            If IsColumnNull("NumeroBanco_prc") Then
                Return String.Empty
            Else
                Return GetShortAsString(MyBase.GetField(fields.NumeroBanco_prc, "NumeroBanco_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumeroBanco_prc")
            Else
                Me.NumeroBanco_prc = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column. Its text goes through the string helpers unchanged in type, unlike the
    ''' numeric banking column above it.
    ''' </summary>
    Public Overridable Property s_ContaBanco_prc() As String
        Get
            If IsColumnNull("ContaBanco_prc") Then
                Return String.Empty
            Else
                Return GetStringAsString(MyBase.GetField(fields.ContaBanco_prc, "ContaBanco_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ContaBanco_prc")
            Else
                Me.ContaBanco_prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column with the same pattern as s_NumCtp_prc.
    ''' </summary>
    Public Overridable Property s_NumPcb_prc() As String
        Get
            If IsColumnNull("NumPcb_prc") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(MyBase.GetField(fields.NumPcb_prc, "NumPcb_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumPcb_prc")
            Else
                Me.NumPcb_prc = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column and the last text property. Assigning "" nulls it, and reading a null
    ''' returns "".
    ''' </summary>
    Public Overridable Property s_DataSegJuros_prc() As String
        Get
            If IsColumnNull("DataSegJuros_prc") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(MyBase.GetField(fields.DataSegJuros_prc, "DataSegJuros_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataSegJuros_prc")
            Else
                Me.DataSegJuros_prc = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
#End Region

End Class
