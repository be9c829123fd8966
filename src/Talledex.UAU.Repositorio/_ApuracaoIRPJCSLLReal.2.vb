' Exposes each column of the _ApuracaoIRPJCSLLReal entity as a string property and builds the ADO
' commands that the SqlClientEntity base uses to insert, update and delete its row. Each s_
' property maps a database null to String.Empty and back. Conversion is handed to base helpers,
' and parsed values are stored through the typed property with the same name minus the s_ prefix.
' Where and Aggregate return clause objects that are created on first use and bound to this
' instance. The insert writes every parameter except Num_aicr and reads the new identity back into
' it, while the delete uses only Num_aicr and the primary-key condition.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Data.SqlTypes
Imports System.Text


Partial Public MustInherit Class _ApuracaoIRPJCSLLReal
    Inherits SqlClientEntity

#Region " Class Member Declarations "

#End Region

    ''' <summary>
    ''' String view of ValTotAdicoesIRPJ_aicr. A null column reads as String.Empty; otherwise
    ''' GetDoubleAsString formats the stored value. Every s_ property below follows this same
    ''' get/set shape with its own column and converter pair.
    ''' </summary>
    Public Overridable Property s_ValTotAdicoesIRPJ_aicr() As String
        Get
            ' The null test runs before GetField, so the converter only ever sees a non-null
            ' value.
            If (MyBase.IsColumnNull("ValTotAdicoesIRPJ_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTotAdicoesIRPJ_aicr, "ValTotAdicoesIRPJ_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, = treats Nothing as equal to String.Empty, so assigning either
            ' Nothing or "" marks the column null instead of parsing it.
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("ValTotAdicoesIRPJ_aicr")
            Else
                ' Non-empty text is converted by SetDoubleAsString and then assigned through the
                ' typed property, not written to the field directly. Text the converter cannot
                ' handle is not caught here, so its failure reaches the caller.
                Me.ValTotAdicoesIRPJ_aicr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' CSLL counterpart of the additions total, using the same double helpers and the same
    ''' empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_ValTotAdicoesCSLL_aicr() As String
        Get
            If (MyBase.IsColumnNull("ValTotAdicoesCSLL_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTotAdicoesCSLL_aicr, "ValTotAdicoesCSLL_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Because the empty check comes first, a blank entry clears the stored CSLL additions
            ' total instead of setting it to zero.
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("ValTotAdicoesCSLL_aicr")
            Else
                Me.ValTotAdicoesCSLL_aicr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Exclusions total for IRPJ, handled exactly like the additions columns above.
    ''' </summary>
    Public Overridable Property s_ValTotExclusoesIRPJ_aicr() As String
        Get
            If (MyBase.IsColumnNull("ValTotExclusoesIRPJ_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTotExclusoesIRPJ_aicr, "ValTotExclusoesIRPJ_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("ValTotExclusoesIRPJ_aicr")
            Else
                Me.ValTotExclusoesIRPJ_aicr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Exclusions total for CSLL; reading a null column gives String.Empty, never "0".
    ''' </summary>
    Public Overridable Property s_ValTotExclusoesCSLL_aicr() As String
        Get
            If (MyBase.IsColumnNull("ValTotExclusoesCSLL_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTotExclusoesCSLL_aicr, "ValTotExclusoesCSLL_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("ValTotExclusoesCSLL_aicr")
            Else
                Me.ValTotExclusoesCSLL_aicr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValTotLucroRealIRPJ_aicr is read and written with the double helpers, the same as the other
    ''' monetary totals.
    ''' </summary>
    Public Overridable Property s_ValTotLucroRealIRPJ_aicr() As String
        Get
            If (MyBase.IsColumnNull("ValTotLucroRealIRPJ_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTotLucroRealIRPJ_aicr, "ValTotLucroRealIRPJ_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("ValTotLucroRealIRPJ_aicr")
            Else
                Me.ValTotLucroRealIRPJ_aicr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' CSLL counterpart of the column above, with identical null handling.
    ''' </summary>
    Public Overridable Property s_ValTotLucroRealCSLL_aicr() As String
        Get
            If (MyBase.IsColumnNull("ValTotLucroRealCSLL_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTotLucroRealCSLL_aicr, "ValTotLucroRealCSLL_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("ValTotLucroRealCSLL_aicr")
            Else
                Me.ValTotLucroRealCSLL_aicr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValTotPrejuizoFiscalAnterior_aicr has no IRPJ/CSLL split in its name, but its accessors
    ''' behave the same as the paired columns.
    ''' </summary>
    Public Overridable Property s_ValTotPrejuizoFiscalAnterior_aicr() As String
        Get
            If (MyBase.IsColumnNull("ValTotPrejuizoFiscalAnterior_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTotPrejuizoFiscalAnterior_aicr, "ValTotPrejuizoFiscalAnterior_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("ValTotPrejuizoFiscalAnterior_aicr")
            Else
                Me.ValTotPrejuizoFiscalAnterior_aicr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' IRPJ column of the ValTotPrejuizoFiscal pair; setting String.Empty stores null.
    ''' </summary>
    Public Overridable Property s_ValTotPrejuizoFiscalIRPJ_aicr() As String
        Get
            If (MyBase.IsColumnNull("ValTotPrejuizoFiscalIRPJ_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTotPrejuizoFiscalIRPJ_aicr, "ValTotPrejuizoFiscalIRPJ_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("ValTotPrejuizoFiscalIRPJ_aicr")
            Else
                Me.ValTotPrejuizoFiscalIRPJ_aicr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' CSLL column of the ValTotPrejuizoFiscal pair, with the same conversions as its IRPJ partner.
    ''' </summary>
    Public Overridable Property s_ValTotPrejuizoFiscalCSLL_aicr() As String
        Get
            If (MyBase.IsColumnNull("ValTotPrejuizoFiscalCSLL_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTotPrejuizoFiscalCSLL_aicr, "ValTotPrejuizoFiscalCSLL_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("ValTotPrejuizoFiscalCSLL_aicr")
            Else
                Me.ValTotPrejuizoFiscalCSLL_aicr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValTotBaseIRPJ_aicr is exposed as text; a caller that needs the number reads the typed
    ''' property instead.
    ''' </summary>
    Public Overridable Property s_ValTotBaseIRPJ_aicr() As String
        Get
            If (MyBase.IsColumnNull("ValTotBaseIRPJ_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTotBaseIRPJ_aicr, "ValTotBaseIRPJ_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("ValTotBaseIRPJ_aicr")
            Else
                Me.ValTotBaseIRPJ_aicr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValIRPJ_aicr is converted through GetDoubleAsString and SetDoubleAsString, the same as the
    ''' totals.
    ''' </summary>
    Public Overridable Property s_ValIRPJ_aicr() As String
        Get
            If (MyBase.IsColumnNull("ValIRPJ_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValIRPJ_aicr, "ValIRPJ_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("ValIRPJ_aicr")
            Else
                Me.ValIRPJ_aicr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValAdicIRPJ_aicr is a separate column from ValTotAdicoesIRPJ_aicr, and each has its own null
    ''' flag.
    ''' </summary>
    Public Overridable Property s_ValAdicIRPJ_aicr() As String
        Get
            If (MyBase.IsColumnNull("ValAdicIRPJ_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValAdicIRPJ_aicr, "ValAdicIRPJ_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("ValAdicIRPJ_aicr")
            Else
                Me.ValAdicIRPJ_aicr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text accessor for ValTotCreditoIRRF_aicr; a null column and an empty string are
    ''' indistinguishable to callers of this property.
    ''' </summary>
    Public Overridable Property s_ValTotCreditoIRRF_aicr() As String
        Get
            If (MyBase.IsColumnNull("ValTotCreditoIRRF_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTotCreditoIRRF_aicr, "ValTotCreditoIRRF_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("ValTotCreditoIRRF_aicr")
            Else
                Me.ValTotCreditoIRRF_aicr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValIRPJpagar_aicr follows the same double-based mapping.
    ''' </summary>
    Public Overridable Property s_ValIRPJpagar_aicr() As String
        Get
            If (MyBase.IsColumnNull("ValIRPJpagar_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValIRPJpagar_aicr, "ValIRPJpagar_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("ValIRPJpagar_aicr")
            Else
                Me.ValIRPJpagar_aicr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValTotBaseCSLL_aicr is the CSLL counterpart of ValTotBaseIRPJ_aicr.
    ''' </summary>
    Public Overridable Property s_ValTotBaseCSLL_aicr() As String
        Get
            If (MyBase.IsColumnNull("ValTotBaseCSLL_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTotBaseCSLL_aicr, "ValTotBaseCSLL_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("ValTotBaseCSLL_aicr")
            Else
                Me.ValTotBaseCSLL_aicr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValCSLL_aicr is the CSLL counterpart of ValIRPJ_aicr, handled the same way.
    ''' </summary>
    Public Overridable Property s_ValCSLL_aicr() As String
        Get
            If (MyBase.IsColumnNull("ValCSLL_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCSLL_aicr, "ValCSLL_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("ValCSLL_aicr")
            Else
                Me.ValCSLL_aicr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValTotCreditoCSLL_aicr is read and written through the double helpers.
    ''' </summary>
    Public Overridable Property s_ValTotCreditoCSLL_aicr() As String
        Get
            If (MyBase.IsColumnNull("ValTotCreditoCSLL_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTotCreditoCSLL_aicr, "ValTotCreditoCSLL_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("ValTotCreditoCSLL_aicr")
            Else
                Me.ValTotCreditoCSLL_aicr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValCSLLpagar_aicr mirrors ValIRPJpagar_aicr.
    ''' </summary>
    Public Overridable Property s_ValCSLLpagar_aicr() As String
        Get
            If (MyBase.IsColumnNull("ValCSLLpagar_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCSLLpagar_aicr, "ValCSLLpagar_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("ValCSLLpagar_aicr")
            Else
                Me.ValCSLLpagar_aicr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValIRPJliquido_aicr uses the same null-to-empty mapping as the other IRPJ values.
    ''' </summary>
    Public Overridable Property s_ValIRPJliquido_aicr() As String
        Get
            If (MyBase.IsColumnNull("ValIRPJliquido_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValIRPJliquido_aicr, "ValIRPJliquido_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("ValIRPJliquido_aicr")
            Else
                Me.ValIRPJliquido_aicr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValCSLLliquido_aicr mirrors ValIRPJliquido_aicr.
    ''' </summary>
    Public Overridable Property s_ValCSLLliquido_aicr() As String
        Get
            If (MyBase.IsColumnNull("ValCSLLliquido_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCSLLliquido_aicr, "ValCSLLliquido_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("ValCSLLliquido_aicr")
            Else
                Me.ValCSLLliquido_aicr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the monetary columns above, NumCimpIRPJ_aicr goes through the integer helpers,
    ''' GetIntegerAsString and SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_NumCimpIRPJ_aicr() As String
        Get
            If (MyBase.IsColumnNull("NumCimpIRPJ_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCimpIRPJ_aicr, "NumCimpIRPJ_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            ' As with the doubles, an empty string nulls the column rather than storing zero.
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("NumCimpIRPJ_aicr")
            Else
                Me.NumCimpIRPJ_aicr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' CSLL counterpart of NumCimpIRPJ_aicr, also integer-based.
    ''' </summary>
    Public Overridable Property s_NumCimpCSLL_aicr() As String
        Get
            If (MyBase.IsColumnNull("NumCimpCSLL_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCimpCSLL_aicr, "NumCimpCSLL_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("NumCimpCSLL_aicr")
            Else
                Me.NumCimpCSLL_aicr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The two columns with the _aicrv suffix are still handled by the double helpers, exactly like
    ''' the _aicr monetary columns.
    ''' </summary>
    Public Overridable Property s_ValCreditoIRRFProxExercicio_aicrv() As String
        Get
            If (MyBase.IsColumnNull("ValCreditoIRRFProxExercicio_aicrv")) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCreditoIRRFProxExercicio_aicrv, "ValCreditoIRRFProxExercicio_aicrv"))
            End If
        End Get
        Set(ByVal Value As String)
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("ValCreditoIRRFProxExercicio_aicrv")
            Else
                Me.ValCreditoIRRFProxExercicio_aicrv = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same conversion as ValCreditoIRRFProxExercicio_aicrv, applied to the CSLL column.
    ''' </summary>
    Public Overridable Property s_ValCreditoCSLLProxExercicio_aicrv() As String
        Get
            If (MyBase.IsColumnNull("ValCreditoCSLLProxExercicio_aicrv")) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCreditoCSLLProxExercicio_aicrv, "ValCreditoCSLLProxExercicio_aicrv"))
            End If
        End Get
        Set(ByVal Value As String)
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("ValCreditoCSLLProxExercicio_aicrv")
            Else
                Me.ValCreditoCSLLProxExercicio_aicrv = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' UsrCad_aicr is text and uses the string helpers. Writing String.Empty stores null rather
    ''' than an empty string, so an empty value cannot be persisted through this property.
    ''' </summary>
    Public Overridable Property s_UsrCad_aicr() As String
        Get
            If (MyBase.IsColumnNull("UsrCad_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_aicr, "UsrCad_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("UsrCad_aicr")
            Else
                Me.UsrCad_aicr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DataCad_aicr uses the DateTime helpers, so the text format accepted and produced depends on
    ''' GetDateTimeAsString and SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataCad_aicr() As String
        Get
            If (MyBase.IsColumnNull("DataCad_aicr")) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_aicr, "DataCad_aicr"))
            End If
        End Get
        Set(ByVal Value As String)
            If (Value = String.Empty) Then
                MyBase.SetColumnNull("DataCad_aicr")
            Else
                Me.DataCad_aicr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns one WhereClause per entity instance. It is created on the first read and reused
    ''' afterwards, so conditions added through it persist across reads of this property.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Returns one AggregateClause per entity instance, created lazily in the same way as Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds a positional INSERT whose final placeholder receives the new identity. Each non-key
    ''' parameter becomes a bracketed column and a ? marker, and Num_aicr is switched to an output
    ''' parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim result As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim columns As New StringBuilder(), values As New StringBuilder()
        result.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The loop below builds the column list from the parameter names that CreateParameters
        ' adds, so this call must run first.
        CreateParameters(result)

        For Each p As UAUADODB.Parameter In result.Parameters

            ' Num_aicr is left out of the column list because its value comes back from
            ' SCOPE_IDENTITY rather than being inserted.
            If p.Name <> Parameters.Num_aicr.Name Then
                columns.Append("[")
                ' A parameter named @ValCSLL_aicr becomes the column [ValCSLL_aicr], because every
                ' "@" in the name is removed.
                columns.Append(p.Name.Replace("@", ""))
                columns.Append("],")
                ' ADO matches ? markers to parameters by position, not by name. The non-key
                ' markers plus the one for the identity add up to the total number of parameters.
                values.Append("?,")
            End If

        Next

        Dim returnValue = New UAUADODB.ParameterClass
        ' Marking Num_aicr as output lets the final ? in the text return the identity value after
        ' execution.
        result.Parameters(Parameters.Num_aicr.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
        ' With parameters @Num_aicr, @A and @B, the text becomes INSERT INTO [source] ([A],[B])
        ' VALUES (?,?) SELECT ? = SCOPE_IDENTITY(). ToString(0, Length - 1) drops the trailing
        ' comma. It needs at least one non-key parameter, because an empty builder gives a length
        ' of -1 and throws.
        result.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1), "?"})

        Return result
    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim result As UAUADODB.Command = New UAUADODB.CommandClass() With {
                .CommandType = UAUADODB.CommandTypeEnum.adCmdText
                }

        ' Parameters are created before GetSQLUpdate so that it can build the SQL from the same
        ' collection that will be executed.
        CreateParameters(result)

        ' The UPDATE text comes entirely from the base class and is derived from the parameter
        ' collection just filled.
        result.CommandText = MyBase.GetSQLUpdate(result.Parameters)

        Return result
    End Function

    ''' <summary>
    ''' Builds a DELETE that takes a single parameter and targets the row through the primary-key
    ''' condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim _params As New Text.StringBuilder()
        Dim result As UAUADODB.Command = New UAUADODB.CommandClass() With {
                .CommandType = UAUADODB.CommandTypeEnum.adCmdText
                }

        ' Only Num_aicr is appended; no other column takes part in deleting the row.
        result.Parameters.Append(Parameters.Num_aicr)


        ' The command text starts with whatever CriaDeclaracaoParametros returns for the
        ' parameters already appended. That is why the key parameter is added before this call.
        ' The DELETE statement is concatenated after it.
        result.CommandText = DAL.UAUADODBUtil.CriaDeclaracaoParametros(result)


        With result
            ' QuerySource is wrapped in brackets, and GetWherePrimaryKey supplies the condition,
            ' so only rows matching the primary key are removed.
            .CommandText &= ("DELETE FROM [" + Me.QuerySource + "]" + " WHERE " + MyBase.GetWherePrimaryKey())
        End With

        Return result
    End Function


End Class
