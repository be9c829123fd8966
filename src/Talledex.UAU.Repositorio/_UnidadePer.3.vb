' Exposes the columns of a unit record as strings, mapping a database null to an empty string and
' back again, and builds the ADODB text commands the base entity uses to insert, update and delete
' the record. Each s_ property reads through the base class's null check and its GetField lookup,
' then formats the raw value with a Get...AsString helper for that column's type. Writes go the
' other way: the text passes through the matching Set...AsString helper into the typed property of
' the same name. Where and Aggregate each hand out one lazily created clause object bound to this
' entity. The command builders take the table name from QuerySource, and their parameters come
' either from CreateParameters or from three fixed key parameters.
Imports Talledex.UAU.DAL
Imports System.Text

Partial Public MustInherit Class _UnidadePer
    Inherits Talledex.UAU.DAL.SqlClientEntity


#Region " Fields "


#End Region

#Region " Properties "


    ''' <summary>
    ''' String view of C24_unid. The same null-to-empty pattern repeats for every property below,
    ''' which differ only in column name and conversion helper.
    ''' </summary>
    Public Overridable Property s_C24_unid() As System.String
        Get
            ' The null check runs first, so GetField and the converter are never asked to format a
            ' null column. A null reads back as String.Empty, so a caller cannot tell a null from
            ' a stored empty string.
            If MyBase.IsColumnNull("C24_unid") = True Then
                Return String.Empty
            Else
                ' GetField receives both the fields entry and the column name, and
                ' GetStringAsString turns the raw value into text.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.C24_unid, "C24_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning either
            ' Nothing or "" marks the column null instead of storing a value. Writing back what a
            ' null column returned therefore keeps it null.
            If String.Empty = Value Then
                MyBase.SetColumnNull("C24_unid")
            Else
                ' Non-empty text is converted by SetStringAsString and stored through the typed
                ' C24_unid property, not written into the column here.
                Me.C24_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same text pattern as s_C24_unid, for column C25_unid: a null reads as "", and "" or Nothing
    ''' writes a null.
    ''' </summary>
    Public Overridable Property s_C25_unid() As System.String
        Get
            If MyBase.IsColumnNull("C25_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.C25_unid, "C25_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("C25_unid")
            Else
                Me.C25_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column C26_unid, read and written through the string helpers with the same null rules.
    ''' </summary>
    Public Overridable Property s_C26_unid() As System.String
        Get
            If MyBase.IsColumnNull("C26_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.C26_unid, "C26_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("C26_unid")
            Else
                Me.C26_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_C27_unid() As System.String
        Get
            If MyBase.IsColumnNull("C27_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.C27_unid, "C27_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("C27_unid")
            Else
                Me.C27_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_C28_unid() As System.String
        Get
            If MyBase.IsColumnNull("C28_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.C28_unid, "C28_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("C28_unid")
            Else
                Me.C28_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column C29_unid. Like every C-numbered column here, it uses GetStringAsString and
    ''' SetStringAsString.
    ''' </summary>
    Public Overridable Property s_C29_unid() As System.String
        Get
            If MyBase.IsColumnNull("C29_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.C29_unid, "C29_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("C29_unid")
            Else
                Me.C29_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_C30_unid() As System.String
        Get
            If MyBase.IsColumnNull("C30_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.C30_unid, "C30_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("C30_unid")
            Else
                Me.C30_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_C31_unid() As System.String
        Get
            If MyBase.IsColumnNull("C31_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.C31_unid, "C31_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("C31_unid")
            Else
                Me.C31_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_C32_unid() As System.String
        Get
            If MyBase.IsColumnNull("C32_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.C32_unid, "C32_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("C32_unid")
            Else
                Me.C32_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_C33_unid() As System.String
        Get
            If MyBase.IsColumnNull("C33_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.C33_unid, "C33_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("C33_unid")
            Else
                Me.C33_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_C34_unid() As System.String
        Get
            If MyBase.IsColumnNull("C34_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.C34_unid, "C34_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("C34_unid")
            Else
                Me.C34_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column C35_unid. Non-empty input reaches the typed C35_unid property only after
    ''' SetStringAsString.
    ''' </summary>
    Public Overridable Property s_C35_unid() As System.String
        Get
            If MyBase.IsColumnNull("C35_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.C35_unid, "C35_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("C35_unid")
            Else
                Me.C35_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_C36_unid() As System.String
        Get
            If MyBase.IsColumnNull("C36_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.C36_unid, "C36_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("C36_unid")
            Else
                Me.C36_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_C37_unid() As System.String
        Get
            If MyBase.IsColumnNull("C37_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.C37_unid, "C37_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("C37_unid")
            Else
                Me.C37_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_C38_unid() As System.String
        Get
            If MyBase.IsColumnNull("C38_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.C38_unid, "C38_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("C38_unid")
            Else
                Me.C38_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_C39_unid() As System.String
        Get
            If MyBase.IsColumnNull("C39_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.C39_unid, "C39_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("C39_unid")
            Else
                Me.C39_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_C40_unid() As System.String
        Get
            If MyBase.IsColumnNull("C40_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.C40_unid, "C40_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("C40_unid")
            Else
                Me.C40_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column C41_unid, with the same empty-means-null write rule.
    ''' </summary>
    Public Overridable Property s_C41_unid() As System.String
        Get
            If MyBase.IsColumnNull("C41_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.C41_unid, "C41_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("C41_unid")
            Else
                Me.C41_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_C42_unid() As System.String
        Get
            If MyBase.IsColumnNull("C42_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.C42_unid, "C42_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("C42_unid")
            Else
                Me.C42_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_C43_unid() As System.String
        Get
            If MyBase.IsColumnNull("C43_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.C43_unid, "C43_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("C43_unid")
            Else
                Me.C43_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_C44_unid() As System.String
        Get
            If MyBase.IsColumnNull("C44_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.C44_unid, "C44_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("C44_unid")
            Else
                Me.C44_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column C45_unid, the last of the C-numbered text columns.
    ''' </summary>
    Public Overridable Property s_C45_unid() As System.String
        Get
            If MyBase.IsColumnNull("C45_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.C45_unid, "C45_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("C45_unid")
            Else
                Me.C45_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the text columns, Anexos_unid converts through GetByteAsString and SetByteAsString.
    ''' Its string form is whatever those byte helpers produce and accept.
    ''' </summary>
    Public Overridable Property s_Anexos_unid() As System.String
        Get
            If MyBase.IsColumnNull("Anexos_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_unid, "Anexos_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Only an empty or Nothing value clears the column. Any other text is handed to the
            ' byte converter.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Anexos_unid")
            Else
                Me.Anexos_unid = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column Identificador_unid, using the string helpers.
    ''' </summary>
    Public Overridable Property s_Identificador_unid() As System.String
        Get
            If MyBase.IsColumnNull("Identificador_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Identificador_unid, "Identificador_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Identificador_unid")
            Else
                Me.Identificador_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column UsrCad_unid, using the string helpers.
    ''' </summary>
    Public Overridable Property s_UsrCad_unid() As System.String
        Get
            If MyBase.IsColumnNull("UsrCad_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_unid, "UsrCad_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrCad_unid")
            Else
                Me.UsrCad_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DataCad_unid is converted by the DateTime helpers, so the text a caller sees is the format
    ''' GetDateTimeAsString produces.
    ''' </summary>
    Public Overridable Property s_DataCad_unid() As System.String
        Get
            If MyBase.IsColumnNull("DataCad_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_unid, "DataCad_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            ' The empty case is handled here before parsing, so SetDateTimeAsString never receives
            ' an empty string from this setter.
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataCad_unid")
            Else
                Me.DataCad_unid = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValPreco_unid is converted by the Double helpers. The string read back is the formatted
    ''' number, not the text that was assigned.
    ''' </summary>
    Public Overridable Property s_ValPreco_unid() As System.String
        Get
            If MyBase.IsColumnNull("ValPreco_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValPreco_unid, "ValPreco_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValPreco_unid")
            Else
                Me.ValPreco_unid = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' FracaoIdeal_unid is converted by the Double helpers. A stored zero is not null, so it reads
    ''' back as formatted text rather than as "".
    ''' </summary>
    Public Overridable Property s_FracaoIdeal_unid() As System.String
        Get
            If MyBase.IsColumnNull("FracaoIdeal_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.FracaoIdeal_unid, "FracaoIdeal_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("FracaoIdeal_unid")
            Else
                Me.FracaoIdeal_unid = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' NumObe_unid is converted by the Integer helpers. Only a null column yields "", and a stored
    ''' 0 yields its formatted number.
    ''' </summary>
    Public Overridable Property s_NumObe_unid() As System.String
        Get
            If MyBase.IsColumnNull("NumObe_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumObe_unid, "NumObe_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumObe_unid")
            Else
                Me.NumObe_unid = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ObjEspelhoTop_unid is converted by the Integer helpers, with the same null and empty rules.
    ''' </summary>
    Public Overridable Property s_ObjEspelhoTop_unid() As System.String
        Get
            If MyBase.IsColumnNull("ObjEspelhoTop_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.ObjEspelhoTop_unid, "ObjEspelhoTop_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ObjEspelhoTop_unid")
            Else
                Me.ObjEspelhoTop_unid = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ObjEspelhoLeft_unid is converted by the Integer helpers, with the same null and empty rules.
    ''' </summary>
    Public Overridable Property s_ObjEspelhoLeft_unid() As System.String
        Get
            If MyBase.IsColumnNull("ObjEspelhoLeft_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.ObjEspelhoLeft_unid, "ObjEspelhoLeft_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ObjEspelhoLeft_unid")
            Else
                Me.ObjEspelhoLeft_unid = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' PorcentComissao_unid is converted by the Double helpers. Non-empty text must be acceptable
    ''' to SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_PorcentComissao_unid() As System.String
        Get
            If MyBase.IsColumnNull("PorcentComissao_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcentComissao_unid, "PorcentComissao_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("PorcentComissao_unid")
            Else
                Me.PorcentComissao_unid = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' CodTipProd_unid is a text column, so it uses the string helpers rather than a numeric
    ''' converter.
    ''' </summary>
    Public Overridable Property s_CodTipProd_unid() As System.String
        Get
            If MyBase.IsColumnNull("CodTipProd_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTipProd_unid, "CodTipProd_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodTipProd_unid")
            Else
                Me.CodTipProd_unid = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' NumCategStatus_unid is converted by the Integer helpers.
    ''' </summary>
    Public Overridable Property s_NumCategStatus_unid() As System.String
        Get
            If MyBase.IsColumnNull("NumCategStatus_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCategStatus_unid, "NumCategStatus_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumCategStatus_unid")
            Else
                Me.NumCategStatus_unid = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' FracaoIdealDecimal_unid is converted by the Double helpers, like FracaoIdeal_unid.
    ''' </summary>
    Public Overridable Property s_FracaoIdealDecimal_unid() As System.String
        Get
            If MyBase.IsColumnNull("FracaoIdealDecimal_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.FracaoIdealDecimal_unid, "FracaoIdealDecimal_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("FracaoIdealDecimal_unid")
            Else
                Me.FracaoIdealDecimal_unid = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DataEntregaChaves_unid is converted by the DateTime helpers. Assigning "" clears the date
    ''' instead of parsing it.
    ''' </summary>
    Public Overridable Property s_DataEntregaChaves_unid() As System.String
        Get
            If MyBase.IsColumnNull("DataEntregaChaves_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataEntregaChaves_unid, "DataEntregaChaves_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataEntregaChaves_unid")
            Else
                Me.DataEntregaChaves_unid = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DataReconhecimentoReceitaMapa_unid is converted by the DateTime helpers, with the same null
    ''' handling.
    ''' </summary>
    Public Overridable Property s_DataReconhecimentoReceitaMapa_unid() As System.String
        Get
            If MyBase.IsColumnNull("DataReconhecimentoReceitaMapa_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataReconhecimentoReceitaMapa_unid, "DataReconhecimentoReceitaMapa_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataReconhecimentoReceitaMapa_unid")
            Else
                Me.DataReconhecimentoReceitaMapa_unid = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' UnidadeVendidaDacao_unid is converted by the Boolean helpers. A stored false is a value, not
    ''' a null, so it reads back as its formatted text. Only a null column gives "".
    ''' </summary>
    Public Overridable Property s_UnidadeVendidaDacao_unid() As System.String
        Get
            If MyBase.IsColumnNull("UnidadeVendidaDacao_unid") = True Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.UnidadeVendidaDacao_unid, "UnidadeVendidaDacao_unid"))
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Clearing with "" or Nothing sets the flag column to null rather than to false.
            If String.Empty = Value Then
                MyBase.SetColumnNull("UnidadeVendidaDacao_unid")
            Else
                Me.UnidadeVendidaDacao_unid = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region " Where Clause "

    ''' <summary>
    ''' Returns one WhereClause per entity instance, created from Me so it is bound to this entity.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Created on first access and cached in _whereClause. Later calls return the same
            ' object, so every caller of Where on this entity works with one shared clause.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property


#End Region

#Region " Aggregate Clause "

    ''' <summary>
    ''' Returns one AggregateClause per entity instance, bound to this entity like Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Lazily created on first access and then reused, so repeated Aggregate calls share
            ' the same object.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property


#End Region

#Region " SQL Clauses "

    ''' <summary>
    ''' Builds a parameterised INSERT whose column list and placeholders come entirely from the
    ''' parameters CreateParameters puts on a new command.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim command As UAUADODB.Command = New UAUADODB.Command()

        Dim columns As New StringBuilder()
        Dim values As New StringBuilder()

        ' adCmdText makes ADODB send CommandText as a SQL statement rather than as a table or
        ' procedure name.
        command.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' This must run before the loop, because the column and placeholder lists are derived only
        ' from command.Parameters.
        Me.CreateParameters(command)

        ' Each parameter adds one bracketed column and one ? placeholder in the same pass. The
        ' positional ? markers therefore line up with the order in which ADODB binds the parameter
        ' values.
        For Each parameter As UAUADODB.Parameter In command.Parameters
            columns.Append("[")
            ' Replace strips every "@" from the name, so "@Prod_unid" becomes "Prod_unid" and
            ' appends "[Prod_unid],".
            columns.Append(parameter.Name.Replace("@", ""))
            columns.Append("],")
            values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. With parameters
        ' @Empresa_unid and @Prod_unid, the lists "[Empresa_unid],[Prod_unid]," and "?,?," become
        ' "INSERT INTO [source] ([Empresa_unid],[Prod_unid]) VALUES (?,?)". With no parameters,
        ' Length - 1 is -1 and ToString throws ArgumentOutOfRangeException.
        command.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))

        Return command
    End Function

    ''' <summary>
    ''' Update uses the same CreateParameters call as insert, so both statements cover the same
    ''' parameter set. The base class writes the SQL text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim command As UAUADODB.Command = New UAUADODB.Command()

        command.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(command)

        ' GetSQLUpdate builds the text from the parameter collection, so the parameters must
        ' already be on the command at this point.
        command.CommandText = MyBase.GetSQLUpdate(command.Parameters)

        Return command
    End Function

    ''' <summary>
    ''' Delete does not call CreateParameters. It binds only the three key parameters appended
    ''' below.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim command As UAUADODB.Command = New UAUADODB.Command()

        command.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The append order Empresa_unid, Prod_unid, NumPer_unid is the order in which ADODB holds
        ' the values. The next step reads them from the command in this order.
        command.Parameters.Append(_UnidadePer.Parameters.Empresa_unid)
        command.Parameters.Append(_UnidadePer.Parameters.Prod_unid)
        command.Parameters.Append(_UnidadePer.Parameters.NumPer_unid)

        ' CommandText is first set to the text CriaDeclaracaoParametros derives from the appended
        ' parameters. The DELETE is concatenated after it, so that prefix comes ahead of the
        ' statement in the same command text.
        command.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(command)

        ' The table name is bracketed from QuerySource, as in the insert. The WHERE condition
        ' comes from the base GetWherePrimaryKey, so the key columns are matched by that method
        ' and not written out here.
        command.CommandText = command.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return command
    End Function

#End Region

End Class
