' Exposes each column of a row as a String property, so callers can read and write values as text
' without handling nulls or typed values. Every s_ property follows one pattern. The getter checks
' the named column for null and returns String.Empty if it is null; otherwise it passes the raw
' value from GetField to a type-specific GetXAsString helper. The setter turns an empty string
' into SetColumnNull, and otherwise converts the text with the matching SetXAsString helper and
' assigns the typed member of the same name. Reads therefore go straight to the field, while
' writes go through the typed member.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ItensCot_temp
    Inherits SqlClientEntity

#Region "Campos de Persistencia"
#End Region

#Region "Campos do Banco"

    ''' <summary>
    ''' Short-backed column. GetShortAsString produces the text and SetShortAsString parses it back,
    ''' so the range of text accepted and the result for out-of-range input are whatever that helper
    ''' pair does. The property is Overridable in a MustInherit class, so a subclass can replace
    ''' both directions of this conversion.
    ''' </summary>
    Public Overridable Property s_Empresa_temp() As String
        Get
            ' The null check comes first because a null column has no typed value to format.
            ' Returning String.Empty makes null and blank look the same to callers, and writing
            ' that String.Empty back through the setter restores null, so a read followed by a
            ' write round-trips.
            If Me.IsColumnNull("Empresa_temp") Then
                Return String.Empty
            Else
                ' GetField receives both the descriptor from fields and the literal column name.
                ' The literal must stay identical to the one given to IsColumnNull and
                ' SetColumnNull, or the null test and the read would refer to different columns.
                Return Me.GetShortAsString(Me.GetField(Me.fields.Empresa_temp, "Empresa_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Visual Basic's string = operator treats Nothing as equal to String.Empty, so
            ' assigning either Nothing or "" clears the column. A string of spaces such as " " is
            ' not equal to empty and goes on to the converter.
            If String.Empty = Value Then
                Me.SetColumnNull("Empresa_temp")
                ' Returning here means the typed member is never assigned when the column is
                ' cleared, so any logic in its setter does not run for a null write.
                Return
            End If
            ' The write goes through the typed Empresa_temp member rather than the field, so that
            ' member's setter applies to values set as text. The getter above reads the field
            ' directly and bypasses it.
            Me.Empresa_temp() = (Me.SetShortAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' String column. Both directions use the string helpers, so the only handling added here is
    ''' the empty-to-null rule: writing "" can never store an empty string in this column, it stores
    ''' null instead.
    ''' </summary>
    Public Overridable Property s_Obra_temp() As String
        Get
            If Me.IsColumnNull("Obra_temp") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Obra_temp, "Obra_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Obra_temp")
                Return
            End If
            Me.Obra_temp() = (Me.SetStringAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' Integer column. For example, setting "15" passes the text to SetIntegerAsString and its
    ''' result to Cotacao_temp, while setting "" nulls the column without touching Cotacao_temp at
    ''' all.
    ''' </summary>
    Public Overridable Property s_Cotacao_temp() As String
        Get
            If Me.IsColumnNull("Cotacao_temp") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.Cotacao_temp, "Cotacao_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Cotacao_temp")
                Return
            End If
            Me.Cotacao_temp() = (Me.SetIntegerAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' String column with the same rule as s_Obra_temp: an empty value is replaced by null rather
    ''' than stored.
    ''' </summary>
    Public Overridable Property s_Insumo_temp() As String
        Get
            If Me.IsColumnNull("Insumo_temp") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Insumo_temp, "Insumo_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Insumo_temp")
                Return
            End If
            Me.Insumo_temp() = (Me.SetStringAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' String column. Renaming it means changing the three "Categ_temp" literals together with
    ''' fields.Categ_temp, because the null test, the read and the clear each locate the column
    ''' separately.
    ''' </summary>
    Public Overridable Property s_Categ_temp() As String
        Get
            If Me.IsColumnNull("Categ_temp") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Categ_temp, "Categ_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Categ_temp")
                Return
            End If
            Me.Categ_temp() = (Me.SetStringAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' Byte column converted through GetByteAsString and SetByteAsString. Setting "" stores null,
    ''' not 0, so a cleared value and a stored zero stay distinct in the row.
    ''' </summary>
    Public Overridable Property s_Cotada_temp() As String
        Get
            If Me.IsColumnNull("Cotada_temp") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.Cotada_temp, "Cotada_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Cotada_temp")
                Return
            End If
            Me.Cotada_temp() = (Me.SetByteAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' String column following the shared pattern; its getter never returns Nothing, since a null
    ''' column yields String.Empty.
    ''' </summary>
    Public Overridable Property s_Capins_temp() As String
        Get
            If Me.IsColumnNull("Capins_temp") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Capins_temp, "Capins_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Capins_temp")
                Return
            End If
            Me.Capins_temp() = (Me.SetStringAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' Double column. Text such as "2.5" is handed to SetDoubleAsString, so which decimal separator
    ''' is accepted, and the format the getter returns, are decided by those helpers rather than
    ''' here.
    ''' </summary>
    Public Overridable Property s_Qtde_temp() As String
        Get
            If Me.IsColumnNull("Qtde_temp") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.Qtde_temp, "Qtde_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Qtde_temp")
                Return
            End If
            Me.Qtde_temp() = (Me.SetDoubleAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' Double column that is independent of s_Qtde_temp. Each has its own null state, so one can be
    ''' null while the other holds a number, and clearing one leaves the other untouched.
    ''' </summary>
    Public Overridable Property s_QtdeCot_temp() As String
        Get
            If Me.IsColumnNull("QtdeCot_temp") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.QtdeCot_temp, "QtdeCot_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("QtdeCot_temp")
                Return
            End If
            Me.QtdeCot_temp() = (Me.SetDoubleAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' Byte column read through GetByteAsString. As with s_Cotada_temp, writing "" produces a null
    ''' column, not a zero byte.
    ''' </summary>
    Public Overridable Property s_Estagio_temp() As String
        Get
            If Me.IsColumnNull("Estagio_temp") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.Estagio_temp, "Estagio_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Estagio_temp")
                Return
            End If
            Me.Estagio_temp() = (Me.SetByteAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' Byte column with the same null mapping. Any text other than "" or Nothing reaches
    ''' SetByteAsString, including values outside the byte range such as "300", whose outcome is
    ''' left to that helper.
    ''' </summary>
    Public Overridable Property s_Confirmado_temp() As String
        Get
            If Me.IsColumnNull("Confirmado_temp") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.Confirmado_temp, "Confirmado_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Confirmado_temp")
                Return
            End If
            Me.Confirmado_temp() = (Me.SetByteAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' String column. Only the exact empty string is treated as clearing; text containing only
    ''' whitespace is stored through SetStringAsString.
    ''' </summary>
    Public Overridable Property s_QuemConf_temp() As String
        Get
            If Me.IsColumnNull("QuemConf_temp") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.QuemConf_temp, "QuemConf_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("QuemConf_temp")
                Return
            End If
            Me.QuemConf_temp() = (Me.SetStringAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' Double column converted with GetDoubleAsString and SetDoubleAsString; a null column reads as
    ''' "" rather than as a zero amount.
    ''' </summary>
    Public Overridable Property s_Preco_temp() As String
        Get
            If Me.IsColumnNull("Preco_temp") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.Preco_temp, "Preco_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Preco_temp")
                Return
            End If
            Me.Preco_temp() = (Me.SetDoubleAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' DateTime column. GetDateTimeAsString formats the value and SetDateTimeAsString parses it, so
    ''' the accepted and produced date text is set by those helpers. Writing "" clears the date to
    ''' null instead of storing a default DateTime.
    ''' </summary>
    Public Overridable Property s_DataConf_temp() As String
        Get
            If Me.IsColumnNull("DataConf_temp") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataConf_temp, "DataConf_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataConf_temp")
                Return
            End If
            Me.DataConf_temp() = (Me.SetDateTimeAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' String column in the shared pattern; the column literal and fields.OBS_temp keep the same
    ''' upper-case spelling.
    ''' </summary>
    Public Overridable Property s_OBS_temp() As String
        Get
            If Me.IsColumnNull("OBS_temp") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.OBS_temp, "OBS_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("OBS_temp")
                Return
            End If
            Me.OBS_temp() = (Me.SetStringAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' DateTime column handled like s_DataConf_temp: null reads as "" and "" writes null.
    ''' </summary>
    Public Overridable Property s_Data_temp() As String
        Get
            If Me.IsColumnNull("Data_temp") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.Data_temp, "Data_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Data_temp")
                Return
            End If
            Me.Data_temp() = (Me.SetDateTimeAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' DateTime column. It is stored separately from s_DtEntregaOrig_temp, so changing this value
    ''' as text leaves that column as it was.
    ''' </summary>
    Public Overridable Property s_DtEntrega_temp() As String
        Get
            If Me.IsColumnNull("DtEntrega_temp") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DtEntrega_temp, "DtEntrega_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DtEntrega_temp")
                Return
            End If
            Me.DtEntrega_temp() = (Me.SetDateTimeAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' Byte column using the Byte helper pair. Like s_EstoqueOrig_temp it has its own null flag, so
    ''' the two can differ.
    ''' </summary>
    Public Overridable Property s_Estoque_temp() As String
        Get
            If Me.IsColumnNull("Estoque_temp") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.Estoque_temp, "Estoque_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Estoque_temp")
                Return
            End If
            Me.Estoque_temp() = (Me.SetByteAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' String column following the shared pattern.
    ''' </summary>
    Public Overridable Property s_Unid_temp() As String
        Get
            If Me.IsColumnNull("Unid_temp") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Unid_temp, "Unid_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Unid_temp")
                Return
            End If
            Me.Unid_temp() = (Me.SetStringAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' String column following the shared pattern; clearing it with "" or Nothing leaves
    ''' ObraFisc_temp unassigned.
    ''' </summary>
    Public Overridable Property s_ObraFisc_temp() As String
        Get
            If Me.IsColumnNull("ObraFisc_temp") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.ObraFisc_temp, "ObraFisc_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ObraFisc_temp")
                Return
            End If
            Me.ObraFisc_temp() = (Me.SetStringAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' Integer column. For example, "1024" goes through SetIntegerAsString into NumPedido_temp, and
    ''' reading it back gives GetIntegerAsString's rendering of the stored value.
    ''' </summary>
    Public Overridable Property s_NumPedido_temp() As String
        Get
            If Me.IsColumnNull("NumPedido_temp") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumPedido_temp, "NumPedido_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumPedido_temp")
                Return
            End If
            Me.NumPedido_temp() = (Me.SetIntegerAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' Double column. It is independent of s_Preco_temp, each with its own null state and its own
    ''' literal column name.
    ''' </summary>
    Public Overridable Property s_PrecoOrc_temp() As String
        Get
            If Me.IsColumnNull("PrecoOrc_temp") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.PrecoOrc_temp, "PrecoOrc_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PrecoOrc_temp")
                Return
            End If
            Me.PrecoOrc_temp() = (Me.SetDoubleAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' String column following the shared pattern.
    ''' </summary>
    Public Overridable Property s_QuemAlt_temp() As String
        Get
            If Me.IsColumnNull("QuemAlt_temp") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.QuemAlt_temp, "QuemAlt_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("QuemAlt_temp")
                Return
            End If
            Me.QuemAlt_temp() = (Me.SetStringAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' DateTime column using the DateTime helper pair; "" clears it to null.
    ''' </summary>
    Public Overridable Property s_DataAlt_temp() As String
        Get
            If Me.IsColumnNull("DataAlt_temp") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataAlt_temp, "DataAlt_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataAlt_temp")
                Return
            End If
            Me.DataAlt_temp() = (Me.SetDateTimeAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' Short column whose property name, literals and fields member are spelled with a capital
    ''' "Temp". All of them must keep the same spelling as each other, since the null test and the
    ''' clear locate the column by the literal alone.
    ''' </summary>
    Public Overridable Property s_ItemPed_Temp() As String
        Get
            If Me.IsColumnNull("ItemPed_Temp") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(Me.fields.ItemPed_Temp, "ItemPed_Temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ItemPed_Temp")
                Return
            End If
            Me.ItemPed_Temp() = (Me.SetShortAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' DateTime column, separate from s_DtEntrega_temp. Writing one never changes the other.
    ''' </summary>
    Public Overridable Property s_DtEntregaOrig_temp() As String
        Get
            If Me.IsColumnNull("DtEntregaOrig_temp") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DtEntregaOrig_temp, "DtEntregaOrig_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DtEntregaOrig_temp")
                Return
            End If
            Me.DtEntregaOrig_temp() = (Me.SetDateTimeAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' Byte column, separate from s_Estoque_temp, with the same Byte helpers and empty-to-null
    ''' rule.
    ''' </summary>
    Public Overridable Property s_EstoqueOrig_temp() As String
        Get
            If Me.IsColumnNull("EstoqueOrig_temp") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.EstoqueOrig_temp, "EstoqueOrig_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("EstoqueOrig_temp")
                Return
            End If
            Me.EstoqueOrig_temp() = (Me.SetByteAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' Integer column converted through the Integer helper pair; "" stores null rather than 0.
    ''' </summary>
    Public Overridable Property s_NumContServico_temp() As String
        Get
            If Me.IsColumnNull("NumContServico_temp") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumContServico_temp, "NumContServico_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumContServico_temp")
                Return
            End If
            Me.NumContServico_temp() = (Me.SetIntegerAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' String column following the shared pattern.
    ''' </summary>
    Public Overridable Property s_UsrDel_temp() As String
        Get
            If Me.IsColumnNull("UsrDel_temp") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.UsrDel_temp, "UsrDel_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrDel_temp")
                Return
            End If
            Me.UsrDel_temp() = (Me.SetStringAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' DateTime column. It is handled like the other dates: null reads as "" and Nothing or ""
    ''' writes null.
    ''' </summary>
    Public Overridable Property s_DataDel_temp() As String
        Get
            If Me.IsColumnNull("DataDel_temp") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataDel_temp, "DataDel_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataDel_temp")
                Return
            End If
            Me.DataDel_temp() = (Me.SetDateTimeAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' Byte column. Writing "" leaves the column null rather than 0, so code that tests this column
    ''' must treat null and zero as different states.
    ''' </summary>
    Public Overridable Property s_Excluido_temp() As String
        Get
            If Me.IsColumnNull("Excluido_temp") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.Excluido_temp, "Excluido_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Excluido_temp")
                Return
            End If
            Me.Excluido_temp() = (Me.SetByteAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' String column with a capital "Temp" in its name; the literal and fields.CodDeprec_Temp must
    ''' match that spelling.
    ''' </summary>
    Public Overridable Property s_CodDeprec_Temp() As String
        Get
            If Me.IsColumnNull("CodDeprec_Temp") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CodDeprec_Temp, "CodDeprec_Temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodDeprec_Temp")
                Return
            End If
            Me.CodDeprec_Temp() = (Me.SetStringAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' Byte column. Its literal "Anexos_temp" differs from s_Anexo_temp's by one letter, so a slip
    ''' between the two would read or clear the other column.
    ''' </summary>
    Public Overridable Property s_Anexos_temp() As String
        Get
            If Me.IsColumnNull("Anexos_temp") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.Anexos_temp, "Anexos_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Anexos_temp")
                Return
            End If
            Me.Anexos_temp() = (Me.SetByteAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' Byte column, distinct from s_Anexos_temp, with its own literal, field and typed member.
    ''' </summary>
    Public Overridable Property s_Anexo_temp() As String
        Get
            If Me.IsColumnNull("Anexo_temp") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.Anexo_temp, "Anexo_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Anexo_temp")
                Return
            End If
            Me.Anexo_temp() = (Me.SetByteAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' Integer column spelled with a capital "Temp". It uses SetIntegerAsString for writes and
    ''' SetColumnNull for "" or Nothing.
    ''' </summary>
    Public Overridable Property s_NumAditivo_Temp() As String
        Get
            If Me.IsColumnNull("NumAditivo_Temp") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumAditivo_Temp, "NumAditivo_Temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumAditivo_Temp")
                Return
            End If
            Me.NumAditivo_Temp() = (Me.SetIntegerAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' String column spelled with a capital "Temp", following the shared pattern.
    ''' </summary>
    Public Overridable Property s_Marca_Temp() As String
        Get
            If Me.IsColumnNull("Marca_Temp") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Marca_Temp, "Marca_Temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Marca_Temp")
                Return
            End If
            Me.Marca_Temp() = (Me.SetStringAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' String column. Because "" becomes null, a caller that clears it and reads it back gets ""
    ''' from the null branch, not from the stored value.
    ''' </summary>
    Public Overridable Property s_Especificacao_temp() As String
        Get
            If Me.IsColumnNull("Especificacao_temp") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Especificacao_temp, "Especificacao_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Especificacao_temp")
                Return
            End If
            Me.Especificacao_temp() = (Me.SetStringAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' Double column. It is stored independently of s_ValorExtrapolado_temp; setting one does not
    ''' compute or clear the other.
    ''' </summary>
    Public Overridable Property s_PercExtrapolado_temp() As String
        Get
            If Me.IsColumnNull("PercExtrapolado_temp") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.PercExtrapolado_temp, "PercExtrapolado_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PercExtrapolado_temp")
                Return
            End If
            Me.PercExtrapolado_temp() = (Me.SetDoubleAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' Double column using the Double helper pair, with its own null state.
    ''' </summary>
    Public Overridable Property s_ValorExtrapolado_temp() As String
        Get
            If Me.IsColumnNull("ValorExtrapolado_temp") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValorExtrapolado_temp, "ValorExtrapolado_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorExtrapolado_temp")
                Return
            End If
            Me.ValorExtrapolado_temp() = (Me.SetDoubleAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' String column following the shared pattern.
    ''' </summary>
    Public Overridable Property s_JustificativaExt_temp() As String
        Get
            If Me.IsColumnNull("JustificativaExt_temp") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.JustificativaExt_temp, "JustificativaExt_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("JustificativaExt_temp")
                Return
            End If
            Me.JustificativaExt_temp() = (Me.SetStringAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' String column following the shared pattern; the literal, field and typed member all carry
    ''' the same name.
    ''' </summary>
    Public Overridable Property s_CategMovFin_temp() As String
        Get
            If Me.IsColumnNull("CategMovFin_temp") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CategMovFin_temp, "CategMovFin_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CategMovFin_temp")
                Return
            End If
            Me.CategMovFin_temp() = (Me.SetStringAsString(Value))
        End Set
    End Property

    ''' <summary>
    ''' Double column, the last mapped column. Like every property above, it returns "" for null and
    ''' maps "" or Nothing back to null before any conversion is tried.
    ''' </summary>
    Public Overridable Property s_PorcIPI_temp() As String
        Get
            If Me.IsColumnNull("PorcIPI_temp") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcIPI_temp, "PorcIPI_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcIPI_temp")
                Return
            End If
            Me.PorcIPI_temp() = (Me.SetDoubleAsString(Value))
        End Set
    End Property

#End Region

End Class
