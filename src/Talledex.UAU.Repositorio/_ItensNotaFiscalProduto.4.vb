'This class is part of a Partial Class, for other methods and properties see the other part of this class
Partial Public MustInherit Class _ItensNotaFiscalProduto
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Public Properties"



    ''' <summary>
    ''' Gives the ValOutrasDespAcess_infp column as text. Every s_ property in this region uses the
    ''' same mapping: an empty string stands for a database null when reading and when writing. So
    ''' reading a null column and writing the result back leaves the column null instead of storing
    ''' zero.
    ''' </summary>
    Public Overridable Property s_ValOutrasDespAcess_infp() As String
        Get
            ' The null test must run before the conversion. For a null column the typed field
            ' holds no usable value, so the getter returns String.Empty instead of passing that
            ' field to GetDoubleAsString.
            If Me.IsColumnNull(Me.TableSchema.ValOutrasDespAcess_infp) Then Return String.Empty
            Return MyBase.GetDoubleAsString(Me.fields.ValOutrasDespAcess_infp)
        End Get
        Set
            ' VB string equality treats Nothing as equal to String.Empty, so assigning either one
            ' marks the column null. A string of spaces is not empty, so it goes on to the
            ' conversion helper.
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.ValOutrasDespAcess_infp)
            Else
                ' Non-empty text is converted by the base class helper. The result is stored
                ' through the typed member of the same column name, not written into Me.fields
                ' directly.
                Me.ValOutrasDespAcess_infp = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gives ValIsentaDespAcess_infp as text through the Double helpers. An empty string read here
    ''' means the column is null, not that the amount is zero.
    ''' </summary>
    Public Overridable Property s_ValIsentaDespAcess_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.ValIsentaDespAcess_infp) Then Return String.Empty
            Return MyBase.GetDoubleAsString(Me.fields.ValIsentaDespAcess_infp)
        End Get
        Set
            ' Setting "" calls SetColumnNull on the schema column and writes no zero, so null and
            ' 0 stay distinct. The text "0" takes the other branch.
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.ValIsentaDespAcess_infp)
            Else
                Me.ValIsentaDespAcess_infp = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gives ValBaseICMSSub_infp as text. The null test uses Me.TableSchema while the value comes
    ''' from Me.fields, so both must name the same column for the empty-equals-null mapping to hold.
    ''' </summary>
    Public Overridable Property s_ValBaseICMSSub_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.ValBaseICMSSub_infp) Then Return String.Empty
            Return MyBase.GetDoubleAsString(Me.fields.ValBaseICMSSub_infp)
        End Get
        Set
            ' This is the only branch that can null the column. Any other text, including "0",
            ' reaches SetDoubleAsString.
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.ValBaseICMSSub_infp)
            Else
                Me.ValBaseICMSSub_infp = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gives ValICMSSub_infp as text. On a null column the getter returns String.Empty without
    ''' reading the field value.
    ''' </summary>
    Public Overridable Property s_ValICMSSub_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.ValICMSSub_infp) Then Return String.Empty
            Return MyBase.GetDoubleAsString(Me.fields.ValICMSSub_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.ValICMSSub_infp)
            Else
                ' The conversion is evaluated before the assignment. If SetDoubleAsString throws,
                ' ValICMSSub_infp is not written and the column keeps its earlier state.
                Me.ValICMSSub_infp = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gives PorcICMSSub_infp as text. For example, s_PorcICMSSub_infp = "" marks the column null,
    ''' and a later read returns "" again, not a formatted zero.
    ''' </summary>
    Public Overridable Property s_PorcICMSSub_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.PorcICMSSub_infp) Then Return String.Empty
            Return MyBase.GetDoubleAsString(Me.fields.PorcICMSSub_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.PorcICMSSub_infp)
            Else
                Me.PorcICMSSub_infp = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Tipo_infp is a string column, so the String helpers are used. Because "" is always turned
    ''' into a database null, this property can never store an empty string in the column.
    ''' </summary>
    Public Overridable Property s_Tipo_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.Tipo_infp) Then Return String.Empty
            Return MyBase.GetStringAsString(Me.fields.Tipo_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.Tipo_infp)
            Else
                ' Any non-empty text, even whitespace, is passed to SetStringAsString and assigned
                ' to Tipo_infp.
                Me.Tipo_infp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' NumSTPis_infp uses the Integer helpers. The text form lets a blank value mean null, which a
    ''' plain Integer value could not express.
    ''' </summary>
    Public Overridable Property s_NumSTPis_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.NumSTPis_infp) Then Return String.Empty
            Return MyBase.GetIntegerAsString(Me.fields.NumSTPis_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.NumSTPis_infp)
            Else
                ' Non-empty text must be something SetIntegerAsString can turn into the value that
                ' NumSTPis_infp stores.
                Me.NumSTPis_infp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' NumSTCofins_infp follows NumSTPis_infp, with the same Integer helpers and the same
    ''' empty-equals-null rule. Each setter touches only its own column.
    ''' </summary>
    Public Overridable Property s_NumSTCofins_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.NumSTCofins_infp) Then Return String.Empty
            Return MyBase.GetIntegerAsString(Me.fields.NumSTCofins_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.NumSTCofins_infp)
            Else
                Me.NumSTCofins_infp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gives ValBasePisDebito_infp as text through the Double helpers. A null column reads as "".
    ''' </summary>
    Public Overridable Property s_ValBasePisDebito_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.ValBasePisDebito_infp) Then Return String.Empty
            Return MyBase.GetDoubleAsString(Me.fields.ValBasePisDebito_infp)
        End Get
        Set
            ' Clearing the base value here does not clear PorcPisDebito_infp or ValPisDebito_infp.
            ' Each of those has its own property and must be set separately.
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.ValBasePisDebito_infp)
            Else
                Me.ValBasePisDebito_infp = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gives PorcPisDebito_infp as text with the same null and conversion rules as the other
    ''' Double-backed properties.
    ''' </summary>
    Public Overridable Property s_PorcPisDebito_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.PorcPisDebito_infp) Then Return String.Empty
            Return MyBase.GetDoubleAsString(Me.fields.PorcPisDebito_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.PorcPisDebito_infp)
            Else
                Me.PorcPisDebito_infp = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gives ValPisDebito_infp as text. This getter and setter only format and store; they compute
    ''' nothing from the base or the percentage.
    ''' </summary>
    Public Overridable Property s_ValPisDebito_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.ValPisDebito_infp) Then Return String.Empty
            Return MyBase.GetDoubleAsString(Me.fields.ValPisDebito_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.ValPisDebito_infp)
            Else
                Me.ValPisDebito_infp = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gives ValBaseCofinsDebito_infp as text through the Double helpers. An empty string means
    ''' null in both directions.
    ''' </summary>
    Public Overridable Property s_ValBaseCofinsDebito_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.ValBaseCofinsDebito_infp) Then Return String.Empty
            Return MyBase.GetDoubleAsString(Me.fields.ValBaseCofinsDebito_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.ValBaseCofinsDebito_infp)
            Else
                Me.ValBaseCofinsDebito_infp = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gives PorcCofinsDebito_infp as text. Like the other percentage properties, it stores
    ''' whatever SetDoubleAsString returns, with no range check here.
    ''' </summary>
    Public Overridable Property s_PorcCofinsDebito_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.PorcCofinsDebito_infp) Then Return String.Empty
            Return MyBase.GetDoubleAsString(Me.fields.PorcCofinsDebito_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.PorcCofinsDebito_infp)
            Else
                Me.PorcCofinsDebito_infp = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gives ValCofinsDebito_infp as text. Setting it does not update ValBaseCofinsDebito_infp or
    ''' PorcCofinsDebito_infp.
    ''' </summary>
    Public Overridable Property s_ValCofinsDebito_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.ValCofinsDebito_infp) Then Return String.Empty
            Return MyBase.GetDoubleAsString(Me.fields.ValCofinsDebito_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.ValCofinsDebito_infp)
            Else
                Me.ValCofinsDebito_infp = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' CodigoEAN_infp is a string column, so its value goes through the String helpers and is not
    ''' parsed as a number. A blank code becomes a database null.
    ''' </summary>
    Public Overridable Property s_CodigoEAN_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.CodigoEAN_infp) Then Return String.Empty
            Return MyBase.GetStringAsString(Me.fields.CodigoEAN_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.CodigoEAN_infp)
            Else
                Me.CodigoEAN_infp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' ModalidadeBaseICMS_infp uses the Byte helpers, so non-empty text has to convert through
    ''' SetByteAsString before it is assigned.
    ''' </summary>
    Public Overridable Property s_ModalidadeBaseICMS_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.ModalidadeBaseICMS_infp) Then Return String.Empty
            Return MyBase.GetByteAsString(Me.fields.ModalidadeBaseICMS_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.ModalidadeBaseICMS_infp)
            Else
                ' Text that SetByteAsString cannot convert stops here before the assignment, so
                ' the column keeps its earlier value.
                Me.ModalidadeBaseICMS_infp = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' ModalidadeBaseICMSSub_infp is a separate Byte column with the same helpers. Setting one
    ''' modality property leaves the other unchanged.
    ''' </summary>
    Public Overridable Property s_ModalidadeBaseICMSSub_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.ModalidadeBaseICMSSub_infp) Then Return String.Empty
            Return MyBase.GetByteAsString(Me.fields.ModalidadeBaseICMSSub_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.ModalidadeBaseICMSSub_infp)
            Else
                Me.ModalidadeBaseICMSSub_infp = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gives PorcMargemICMSSub_infp as text through the Double helpers. An empty string means null,
    ''' both when read and when assigned.
    ''' </summary>
    Public Overridable Property s_PorcMargemICMSSub_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.PorcMargemICMSSub_infp) Then Return String.Empty
            Return MyBase.GetDoubleAsString(Me.fields.PorcMargemICMSSub_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.PorcMargemICMSSub_infp)
            Else
                Me.PorcMargemICMSSub_infp = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gives PorcReducICMSSub_infp as text. Clearing it nulls only this column, not the related
    ''' ICMSSub base or value columns.
    ''' </summary>
    Public Overridable Property s_PorcReducICMSSub_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.PorcReducICMSSub_infp) Then Return String.Empty
            Return MyBase.GetDoubleAsString(Me.fields.PorcReducICMSSub_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.PorcReducICMSSub_infp)
            Else
                Me.PorcReducICMSSub_infp = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' StIPI_infp is a string column read through GetStringAsString. NumSTIpi_infp further down is
    ''' a separate Integer column, so setting one does not change the other.
    ''' </summary>
    Public Overridable Property s_StIPI_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.StIPI_infp) Then Return String.Empty
            Return MyBase.GetStringAsString(Me.fields.StIPI_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.StIPI_infp)
            Else
                Me.StIPI_infp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' MotivoDesoneracaoICMS_infp uses the Byte helpers, like the two modality properties above.
    ''' </summary>
    Public Overridable Property s_MotivoDesoneracaoICMS_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.MotivoDesoneracaoICMS_infp) Then Return String.Empty
            Return MyBase.GetByteAsString(Me.fields.MotivoDesoneracaoICMS_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.MotivoDesoneracaoICMS_infp)
            Else
                Me.MotivoDesoneracaoICMS_infp = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' STPis_infp is the string column. NumSTPis_infp is the Integer column. The two are stored
    ''' independently and neither setter copies into the other.
    ''' </summary>
    Public Overridable Property s_STPis_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.STPis_infp) Then Return String.Empty
            Return MyBase.GetStringAsString(Me.fields.STPis_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.STPis_infp)
            Else
                Me.STPis_infp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' STCofins_infp is a string column, distinct from the Integer NumSTCofins_infp. An empty
    ''' assignment nulls only this column.
    ''' </summary>
    Public Overridable Property s_STCofins_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.STCofins_infp) Then Return String.Empty
            Return MyBase.GetStringAsString(Me.fields.STCofins_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.STCofins_infp)
            Else
                Me.STCofins_infp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' NumSTIcms_infp uses the Integer helpers. A null column reads as "", so callers must not
    ''' treat "" as 0.
    ''' </summary>
    Public Overridable Property s_NumSTIcms_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.NumSTIcms_infp) Then Return String.Empty
            Return MyBase.GetIntegerAsString(Me.fields.NumSTIcms_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.NumSTIcms_infp)
            Else
                Me.NumSTIcms_infp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The four ValTot properties have no setter. Text callers can read these totals but cannot
    ''' assign or null them through this path. An empty result still means the column is null.
    ''' </summary>
    Public Overridable ReadOnly Property s_ValTotBaseICMS_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.ValTotBaseICMS_infp) Then Return String.Empty
            Return MyBase.GetDoubleAsString(Me.fields.ValTotBaseICMS_infp)
        End Get
    End Property
    ''' <summary>
    ''' Read-only like ValTotBaseICMS_infp. The null test comes first, so a null total is never
    ''' formatted.
    ''' </summary>
    Public Overridable ReadOnly Property s_ValTotICMS_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.ValTotICMS_infp) Then Return String.Empty
            Return MyBase.GetDoubleAsString(Me.fields.ValTotICMS_infp)
        End Get
    End Property
    ''' <summary>
    ''' Read-only text view of ValTotOutras_infp through GetDoubleAsString.
    ''' </summary>
    Public Overridable ReadOnly Property s_ValTotOutras_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.ValTotOutras_infp) Then Return String.Empty
            Return MyBase.GetDoubleAsString(Me.fields.ValTotOutras_infp)
        End Get
    End Property
    ''' <summary>
    ''' Read-only text view of ValTotIsenta_infp. To change it, use the typed member, not this
    ''' property.
    ''' </summary>
    Public Overridable ReadOnly Property s_ValTotIsenta_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.ValTotIsenta_infp) Then Return String.Empty
            Return MyBase.GetDoubleAsString(Me.fields.ValTotIsenta_infp)
        End Get
    End Property
    ''' <summary>
    ''' CodNatOper_infp is a string column handled by the String helpers. A blank code is stored as
    ''' null, never as an empty string.
    ''' </summary>
    Public Overridable Property s_CodNatOper_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.CodNatOper_infp) Then Return String.Empty
            Return MyBase.GetStringAsString(Me.fields.CodNatOper_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.CodNatOper_infp)
            Else
                Me.CodNatOper_infp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' NumSTIpi_infp uses the Integer helpers. Compare it with the string StIPI_infp above.
    ''' </summary>
    Public Overridable Property s_NumSTIpi_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.NumSTIpi_infp) Then Return String.Empty
            Return MyBase.GetIntegerAsString(Me.fields.NumSTIpi_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.NumSTIpi_infp)
            Else
                Me.NumSTIpi_infp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' NumApi_infp is the only property in this region that uses the Short helpers. Non-empty text
    ''' must therefore convert through SetShortAsString.
    ''' </summary>
    Public Overridable Property s_NumApi_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.NumApi_infp) Then Return String.Empty
            Return MyBase.GetShortAsString(Me.fields.NumApi_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.NumApi_infp)
            Else
                ' The result of SetShortAsString is assigned to NumApi_infp. A failure in that
                ' conversion happens before the column changes.
                Me.NumApi_infp = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' CEST_infp is a string column. Any non-empty text is passed to SetStringAsString unchanged by
    ''' this setter.
    ''' </summary>
    Public Overridable Property s_CEST_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.CEST_infp) Then Return String.Empty
            Return MyBase.GetStringAsString(Me.fields.CEST_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.CEST_infp)
            Else
                Me.CEST_infp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' NumCSOSN_infp is the Integer column. CSOSN_infp, next, is a separate string column, and each
    ''' property reads and writes only its own.
    ''' </summary>
    Public Overridable Property s_NumCSOSN_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.NumCSOSN_infp) Then Return String.Empty
            Return MyBase.GetIntegerAsString(Me.fields.NumCSOSN_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.NumCSOSN_infp)
            Else
                Me.NumCSOSN_infp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' CSOSN_infp uses the String helpers. Clearing it does not clear NumCSOSN_infp.
    ''' </summary>
    Public Overridable Property s_CSOSN_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.CSOSN_infp) Then Return String.Empty
            Return MyBase.GetStringAsString(Me.fields.CSOSN_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.CSOSN_infp)
            Else
                Me.CSOSN_infp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' OrigemProduto_infp uses the Byte helpers. An empty string nulls the column, and other text
    ''' is converted through SetByteAsString.
    ''' </summary>
    Public Overridable Property s_OrigemProduto_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.OrigemProduto_infp) Then Return String.Empty
            Return MyBase.GetByteAsString(Me.fields.OrigemProduto_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.OrigemProduto_infp)
            Else
                Me.OrigemProduto_infp = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gives PorcCreditoSimplesNacional_infp as text through the Double helpers. No check here ties
    ''' it to ValCreditoSimplesNacional_infp.
    ''' </summary>
    Public Overridable Property s_PorcCreditoSimplesNacional_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.PorcCreditoSimplesNacional_infp) Then Return String.Empty
            Return MyBase.GetDoubleAsString(Me.fields.PorcCreditoSimplesNacional_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.PorcCreditoSimplesNacional_infp)
            Else
                Me.PorcCreditoSimplesNacional_infp = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gives ValCreditoSimplesNacional_infp as text. It is stored as given and not derived from the
    ''' percentage above.
    ''' </summary>
    Public Overridable Property s_ValCreditoSimplesNacional_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.ValCreditoSimplesNacional_infp) Then Return String.Empty
            Return MyBase.GetDoubleAsString(Me.fields.ValCreditoSimplesNacional_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.ValCreditoSimplesNacional_infp)
            Else
                Me.ValCreditoSimplesNacional_infp = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gives ValBaseIPIFrete_infp as text through the Double helpers. An empty string means null
    ''' when reading and when writing.
    ''' </summary>
    Public Overridable Property s_ValBaseIPIFrete_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.ValBaseIPIFrete_infp) Then Return String.Empty
            Return MyBase.GetDoubleAsString(Me.fields.ValBaseIPIFrete_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.ValBaseIPIFrete_infp)
            Else
                Me.ValBaseIPIFrete_infp = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gives ValIPIFrete_infp as text. Setting it leaves ValBaseIPIFrete_infp and
    ''' ValOutrasIPIFrete_infp unchanged.
    ''' </summary>
    Public Overridable Property s_ValIPIFrete_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.ValIPIFrete_infp) Then Return String.Empty
            Return MyBase.GetDoubleAsString(Me.fields.ValIPIFrete_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.ValIPIFrete_infp)
            Else
                Me.ValIPIFrete_infp = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gives ValOutrasIPIFrete_infp as text with the same rules. Null reads as "", "" writes null,
    ''' and other text goes through SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_ValOutrasIPIFrete_infp() As String
        Get
            If Me.IsColumnNull(Me.TableSchema.ValOutrasIPIFrete_infp) Then Return String.Empty
            Return MyBase.GetDoubleAsString(Me.fields.ValOutrasIPIFrete_infp)
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(Me.TableSchema.ValOutrasIPIFrete_infp)
            Else
                Me.ValOutrasIPIFrete_infp = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

#End Region


End Class
