' Exposes the columns of a securitization contract record as strings, and builds the ADO commands
' used to insert, update and delete that record. Every s_ property converts between text and the
' column's typed value. An empty string stands for a database null in both directions, so
' form-style code can bind to these properties directly. Where and Aggregate hand out one lazily
' created clause object per entity instance. The three command builders take their parameters from
' CreateParameters, or from the Num_sec parameter alone for delete. Num_sec is treated as the
' identity key: insert leaves it out of the column list and reads it back through
' SCOPE_IDENTITY().
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _SecuritizacaoContrato
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Variable Declarations"
#End Region	

#Region "Properties" 

	#Region "String Properties"

		''' <summary>
		''' Every s_ property in this region follows one pattern. On read, a null column gives
		''' String.Empty; otherwise the raw field goes through the matching Get...AsString helper.
		''' On write, String.Empty nulls the column; any other text is parsed by the matching
		''' Set...AsString helper and assigned to the typed property. VB string equality treats
		''' Nothing as equal to String.Empty, so assigning Nothing also nulls the column.
		''' </summary>
		Public Overridable Property s_DataEmissao_sec As String
			Get
				' The null test runs before the conversion helper, so GetDateTimeAsString is only
				' handed a non-null field value.
				If IsColumnNull("DataEmissao_sec") Then
					Return String.Empty
				Else
					Return GetDateTimeAsString(MyBase.GetField(fields.DataEmissao_sec, "DataEmissao_sec"))
				End If
			End Get
			Set(Value As String)
				' Example round trip: assigning "" nulls DataEmissao_sec, and the next read
				' returns "" again. Through this property, a blank input and a database null
				' cannot be told apart.
				If String.Empty = Value Then
					SetColumnNull("DataEmissao_sec")
				Else
					' Non-empty text is routed through the typed DataEmissao_sec property rather
					' than written to the column directly. Any logic that property runs on
					' assignment therefore applies here too.
					Me.DataEmissao_sec = SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Only the empty string maps to null here. The text "0" is parsed by SetIntegerAsString
		''' and stored as the number zero.
		''' </summary>
		Public Overridable Property s_QtdePapeis_sec As String
			Get
				If IsColumnNull("QtdePapeis_sec") Then
					Return String.Empty
				Else
					' GetField receives both the field index from fields and the column name. The
					' same column name is also used for the IsColumnNull check above.
					Return GetIntegerAsString(MyBase.GetField(fields.QtdePapeis_sec, "QtdePapeis_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("QtdePapeis_sec")
				Else
					Me.QtdePapeis_sec = SetIntegerAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Decimal text is parsed by SetDoubleAsString on write and formatted by GetDoubleAsString
		''' on read. The string read back is the helper's rendering of the stored number, not
		''' necessarily the exact text that was assigned.
		''' </summary>
		Public Overridable Property s_ValorPreco_sec As String
			Get
				If IsColumnNull("ValorPreco_sec") Then
					Return String.Empty
				Else
					Return GetDoubleAsString(MyBase.GetField(fields.ValorPreco_sec, "ValorPreco_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("ValorPreco_sec")
				Else
					Me.ValorPreco_sec = SetDoubleAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' QtdeParcela_sec uses the Short helpers, so the text must be accepted by SetShortAsString
		''' to be stored.
		''' </summary>
		Public Overridable Property s_QtdeParcela_sec As String
			Get
				If IsColumnNull("QtdeParcela_sec") Then
					Return String.Empty
				Else
					Return GetShortAsString(MyBase.GetField(fields.QtdeParcela_sec, "QtdeParcela_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("QtdeParcela_sec")
				Else
					Me.QtdeParcela_sec = SetShortAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' TxJuros_sec follows the same Double path as ValorPreco_sec: empty text nulls the column,
		''' and other text is parsed before assignment.
		''' </summary>
		Public Overridable Property s_TxJuros_sec As String
			Get
				If IsColumnNull("TxJuros_sec") Then
					Return String.Empty
				Else
					Return GetDoubleAsString(MyBase.GetField(fields.TxJuros_sec, "TxJuros_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("TxJuros_sec")
				Else
					Me.TxJuros_sec = SetDoubleAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Retroacao_sec As String
			Get
				If IsColumnNull("Retroacao_sec") Then
					Return String.Empty
				Else
					Return GetShortAsString(MyBase.GetField(fields.Retroacao_sec, "Retroacao_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("Retroacao_sec")
				Else
					Me.Retroacao_sec = SetShortAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataPrimeiraParcela_sec As String
			Get
				If IsColumnNull("DataPrimeiraParcela_sec") Then
					Return String.Empty
				Else
					Return GetDateTimeAsString(MyBase.GetField(fields.DataPrimeiraParcela_sec, "DataPrimeiraParcela_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("DataPrimeiraParcela_sec")
				Else
					Me.DataPrimeiraParcela_sec = SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ValorTarifaAnalise_sec As String
			Get
				If IsColumnNull("ValorTarifaAnalise_sec") Then
					Return String.Empty
				Else
					Return GetDoubleAsString(MyBase.GetField(fields.ValorTarifaAnalise_sec, "ValorTarifaAnalise_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("ValorTarifaAnalise_sec")
				Else
					Me.ValorTarifaAnalise_sec = SetDoubleAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_TxAdicional_sec As String
			Get
				If IsColumnNull("TxAdicional_sec") Then
					Return String.Empty
				Else
					Return GetDoubleAsString(MyBase.GetField(fields.TxAdicional_sec, "TxAdicional_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("TxAdicional_sec")
				Else
					Me.TxAdicional_sec = SetDoubleAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' This column holds text, yet an empty string still cannot be stored as a value. Assigning
		''' "" writes a null instead, and a null reads back as "".
		''' </summary>
		Public Overridable Property s_TipoVenc_sec As String
			Get
				If IsColumnNull("TipoVenc_sec") Then
					Return String.Empty
				Else
					' Text columns also go through a helper, GetStringAsString, so reads of every
					' type share the same call shape.
					Return GetStringAsString(MyBase.GetField(fields.TipoVenc_sec, "TipoVenc_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("TipoVenc_sec")
				Else
					Me.TipoVenc_sec = SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Reajuste_sec As String
			Get
				If IsColumnNull("Reajuste_sec") Then
					Return String.Empty
				Else
					Return GetStringAsString(MyBase.GetField(fields.Reajuste_sec, "Reajuste_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("Reajuste_sec")
				Else
					Me.Reajuste_sec = SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Securitizadora_sec is an Integer column. A blank value nulls it rather than storing
		''' zero.
		''' </summary>
		Public Overridable Property s_Securitizadora_sec As String
			Get
				If IsColumnNull("Securitizadora_sec") Then
					Return String.Empty
				Else
					Return GetIntegerAsString(MyBase.GetField(fields.Securitizadora_sec, "Securitizadora_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("Securitizadora_sec")
				Else
					Me.Securitizadora_sec = SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_EmissorHipotecario_sec As String
			Get
				If IsColumnNull("EmissorHipotecario_sec") Then
					Return String.Empty
				Else
					Return GetIntegerAsString(MyBase.GetField(fields.EmissorHipotecario_sec, "EmissorHipotecario_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("EmissorHipotecario_sec")
				Else
					Me.EmissorHipotecario_sec = SetIntegerAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Banco_sec is handled through the Short helpers, like the installment count and the
		''' carencia columns below.
		''' </summary>
		Public Overridable Property s_Banco_sec As String
			Get
				If IsColumnNull("Banco_sec") Then
					Return String.Empty
				Else
					Return GetShortAsString(MyBase.GetField(fields.Banco_sec, "Banco_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("Banco_sec")
				Else
					Me.Banco_sec = SetShortAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' UsrCad_sec is a plain text column. Empty input nulls it, exactly as for the other string
		''' columns in this region.
		''' </summary>
		Public Overridable Property s_UsrCad_sec As String
			Get
				If IsColumnNull("UsrCad_sec") Then
					Return String.Empty
				Else
					Return GetStringAsString(MyBase.GetField(fields.UsrCad_sec, "UsrCad_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("UsrCad_sec")
				Else
					Me.UsrCad_sec = SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' DataCad_sec uses the DateTime helpers, like the other date columns in this region.
		''' </summary>
		Public Overridable Property s_DataCad_sec As String
			Get
				If IsColumnNull("DataCad_sec") Then
					Return String.Empty
				Else
					Return GetDateTimeAsString(MyBase.GetField(fields.DataCad_sec, "DataCad_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("DataCad_sec")
				Else
					Me.DataCad_sec = SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Amortizacao_sec is stored as a Byte. The text must parse through SetByteAsString before
		''' it reaches the typed property.
		''' </summary>
		Public Overridable Property s_Amortizacao_sec As String
			Get
				If IsColumnNull("Amortizacao_sec") Then
					Return String.Empty
				Else
					Return GetByteAsString(MyBase.GetField(fields.Amortizacao_sec, "Amortizacao_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("Amortizacao_sec")
				Else
					Me.Amortizacao_sec = SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataInicioJuros_sec As String
			Get
				If IsColumnNull("DataInicioJuros_sec") Then
					Return String.Empty
				Else
					Return GetDateTimeAsString(MyBase.GetField(fields.DataInicioJuros_sec, "DataInicioJuros_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("DataInicioJuros_sec")
				Else
					Me.DataInicioJuros_sec = SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Agencia_sec As String
			Get
				If IsColumnNull("Agencia_sec") Then
					Return String.Empty
				Else
					Return GetStringAsString(MyBase.GetField(fields.Agencia_sec, "Agencia_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("Agencia_sec")
				Else
					Me.Agencia_sec = SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Conta_sec As String
			Get
				If IsColumnNull("Conta_sec") Then
					Return String.Empty
				Else
					Return GetStringAsString(MyBase.GetField(fields.Conta_sec, "Conta_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("Conta_sec")
				Else
					Me.Conta_sec = SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' TipoJuros_sec is another Byte column. Its string form is produced by GetByteAsString on
		''' read.
		''' </summary>
		Public Overridable Property s_TipoJuros_sec As String
			Get
				If IsColumnNull("TipoJuros_sec") Then
					Return String.Empty
				Else
					Return GetByteAsString(MyBase.GetField(fields.TipoJuros_sec, "TipoJuros_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("TipoJuros_sec")
				Else
					Me.TipoJuros_sec = SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataInicioCorrecao_sec As String
			Get
				If IsColumnNull("DataInicioCorrecao_sec") Then
					Return String.Empty
				Else
					Return GetDateTimeAsString(MyBase.GetField(fields.DataInicioCorrecao_sec, "DataInicioCorrecao_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("DataInicioCorrecao_sec")
				Else
					Me.DataInicioCorrecao_sec = SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_TxJurosAtraso_sec As String
			Get
				If IsColumnNull("TxJurosAtraso_sec") Then
					Return String.Empty
				Else
					Return GetDoubleAsString(MyBase.GetField(fields.TxJurosAtraso_sec, "TxJurosAtraso_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("TxJurosAtraso_sec")
				Else
					Me.TxJurosAtraso_sec = SetDoubleAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_TxMulta_sec As String
			Get
				If IsColumnNull("TxMulta_sec") Then
					Return String.Empty
				Else
					Return GetDoubleAsString(MyBase.GetField(fields.TxMulta_sec, "TxMulta_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("TxMulta_sec")
				Else
					Me.TxMulta_sec = SetDoubleAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' TipoFluxoPagamento_sec also uses the Byte helpers. Null and empty string map to each
		''' other as in every other property here.
		''' </summary>
		Public Overridable Property s_TipoFluxoPagamento_sec As String
			Get
				If IsColumnNull("TipoFluxoPagamento_sec") Then
					Return String.Empty
				Else
					Return GetByteAsString(MyBase.GetField(fields.TipoFluxoPagamento_sec, "TipoFluxoPagamento_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("TipoFluxoPagamento_sec")
				Else
					Me.TipoFluxoPagamento_sec = SetByteAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' ItemProc_sec and the text columns that follow it pass values through the String helpers.
		''' They differ from one another only in the column they target.
		''' </summary>
		Public Overridable Property s_ItemProc_sec As String
			Get
				If IsColumnNull("ItemProc_sec") Then
					Return String.Empty
				Else
					Return GetStringAsString(MyBase.GetField(fields.ItemProc_sec, "ItemProc_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("ItemProc_sec")
				Else
					Me.ItemProc_sec = SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_CapPgto_sec As String
			Get
				If IsColumnNull("CapPgto_sec") Then
					Return String.Empty
				Else
					Return GetStringAsString(MyBase.GetField(fields.CapPgto_sec, "CapPgto_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("CapPgto_sec")
				Else
					Me.CapPgto_sec = SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_CodigoCmf_sec As String
			Get
				If IsColumnNull("CodigoCmf_sec") Then
					Return String.Empty
				Else
					Return GetStringAsString(MyBase.GetField(fields.CodigoCmf_sec, "CodigoCmf_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("CodigoCmf_sec")
				Else
					Me.CodigoCmf_sec = SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_CapContrato_sec As String
			Get
				If IsColumnNull("CapContrato_sec") Then
					Return String.Empty
				Else
					Return GetStringAsString(MyBase.GetField(fields.CapContrato_sec, "CapContrato_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("CapContrato_sec")
				Else
					Me.CapContrato_sec = SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_HistLancFluxoPGTO_sec As String
			Get
				If IsColumnNull("HistLancFluxoPGTO_sec") Then
					Return String.Empty
				Else
					Return GetStringAsString(MyBase.GetField(fields.HistLancFluxoPGTO_sec, "HistLancFluxoPGTO_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("HistLancFluxoPGTO_sec")
				Else
					Me.HistLancFluxoPGTO_sec = SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_HistLancContrato_sec As String
			Get
				If IsColumnNull("HistLancContrato_sec") Then
					Return String.Empty
				Else
					Return GetStringAsString(MyBase.GetField(fields.HistLancContrato_sec, "HistLancContrato_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("HistLancContrato_sec")
				Else
					Me.HistLancContrato_sec = SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ObraProc_sec As String
			Get
				If IsColumnNull("ObraProc_sec") Then
					Return String.Empty
				Else
					Return GetStringAsString(MyBase.GetField(fields.ObraProc_sec, "ObraProc_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("ObraProc_sec")
				Else
					Me.ObraProc_sec = SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' CarenciaPrincipal_sec, CarenciaJuros_sec and CarenciaCorrecao_sec all use the Short
		''' helpers and the same empty-means-null rule.
		''' </summary>
		Public Overridable Property s_CarenciaPrincipal_sec As String
			Get
				If IsColumnNull("CarenciaPrincipal_sec") Then
					Return String.Empty
				Else
					Return GetShortAsString(MyBase.GetField(fields.CarenciaPrincipal_sec, "CarenciaPrincipal_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("CarenciaPrincipal_sec")
				Else
					Me.CarenciaPrincipal_sec = SetShortAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_CarenciaJuros_sec As String
			Get
				If IsColumnNull("CarenciaJuros_sec") Then
					Return String.Empty
				Else
					Return GetShortAsString(MyBase.GetField(fields.CarenciaJuros_sec, "CarenciaJuros_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("CarenciaJuros_sec")
				Else
					Me.CarenciaJuros_sec = SetShortAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' This is the last string accessor in the region. Like the others, it reads the field by
		''' index and tests for null by column name.
		''' </summary>
		Public Overridable Property s_CarenciaCorrecao_sec As String
			Get
				If IsColumnNull("CarenciaCorrecao_sec") Then
					Return String.Empty
				Else
					Return GetShortAsString(MyBase.GetField(fields.CarenciaCorrecao_sec, "CarenciaCorrecao_sec"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = Value Then
					SetColumnNull("CarenciaCorrecao_sec")
				Else
					Me.CarenciaCorrecao_sec = SetShortAsString(Value)
				End If
			End Set
		End Property

	#End Region

#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' The WhereClause is created on first access and kept in _whereClause. Every later read of
    ''' Where on the same entity returns that same instance, so anything set on it stays in effect
    ''' across accesses.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' The clause is constructed with Me, which ties it to this entity instance.
                _whereClause = New WhereClause(Me)
            End If
           
            Return _whereClause
        End Get
    End Property
#End Region	

#Region "Aggregate Clause"    
    ''' <summary>
    ''' AggregateClause is cached lazily in the same way as Where, in _aggregateClause, so repeated
    ''' reads share one object per entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
           
            Return _aggregateClause
        End Get
    End Property
#End Region	

#Region "GetInsertCommand Method"
    ''' <summary>
    ''' Builds a parameterized INSERT from the parameters that CreateParameters adds, skipping
    ''' Num_sec. A SELECT is then appended that assigns SCOPE_IDENTITY() to the last marker, so the
    ''' key generated by the insert can come back through the output-direction Num_sec parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        ' "?" is the positional parameter marker for ADO text commands. One marker is emitted for
        ' each inserted column, in the order the parameters appear in cmd.Parameters.
        Const PARAMETER_META_VALUE As String = "?"

        ' CommandClass is the creatable class behind the ADO Command interface. The builder
        ' returns it unexecuted.
        Dim cmd As Command = New CommandClass()
        ' strInsColumns and strInsValues grow in step: each kept parameter adds one bracketed
        ' column name and one marker.
        Dim strInsColumns As New StringBuilder
        Dim strInsValues As New StringBuilder

        ' adCmdText makes ADO send CommandText as literal SQL rather than treating it as a stored
        ' procedure or table name.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Create Parameters
        Me.CreateParameters(cmd)

        ' Create the Field Names and Param variables
        For Each param As Parameter In cmd.Parameters

            ' This must be the primary key parameter of a
            ' table with a primary key-providing column.
            ' We leave this parameter off of the built insert.
            If param.Name = _SecuritizacaoContrato.Parameters.Num_sec.Name Then
                ' Num_sec is skipped because the database supplies its value. Listing it would try
                ' to write an explicit value into the key column.
                Continue For
            End If

            strInsColumns.Append("[")
            ' Replace strips every "@" from the parameter name to get the column name, so
            ' "@QtdePapeis_sec" becomes "[QtdePapeis_sec]".
            strInsColumns.Append(param.Name.Replace("@", ""))
            strInsColumns.Append("],")
            ' Each value marker is followed by a comma, just like each column name. The
            ' ToString(0, Length - 1) calls below drop the final comma from both builders. This
            ' trim relies on at least one parameter besides Num_sec having been added.
            strInsValues.Append(PARAMETER_META_VALUE & ",")

        Next

        ' Create the parameters
        Dim whParam As Parameter = New ParameterClass()

        ' Create the Key parameters
        cmd.Parameters(_SecuritizacaoContrato.Parameters.Num_sec.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' Set the SQL Text (Insert...Values)
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
                    " SELECT {3} = SCOPE_IDENTITY() " & _
                    " ", _
                                        New Object() {Me.QuerySource, _
                                                      strInsColumns.ToString( _
                                                          0, strInsColumns.Length - 1), _
                                                      strInsValues.ToString(0, _
                                                                            strInsValues.Length - 1), _
                      "?"})

        ' Example result for parameters @Num_sec, @DataEmissao_sec and @QtdePapeis_sec: "INSERT
        ' INTO [source] ([DataEmissao_sec],[QtdePapeis_sec]) VALUES (?,?) SELECT ? =
        ' SCOPE_IDENTITY()", with Num_sec set to output.
        Return cmd
    End Function	

#End Region	

#Region "GetUpdateCommand Method"
    ''' <summary>
    ''' The update reuses the same CreateParameters set as insert. The SQL text itself comes from
    ''' the base class's GetSQLUpdate, which receives the full parameter collection, including
    ''' Num_sec.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()

        ' As with insert, the command is plain SQL text, so ADO runs it as written.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Create Parameters
        Me.CreateParameters(cmd)

        ' Set the CommandText
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        ' The command is returned without being executed. The base entity decides when to run it.
        Return cmd
    End Function
#End Region	

#Region "GetDeleteCommand Method"
    ''' <summary>
    ''' The delete command carries only the Num_sec parameter. The row is therefore identified by
    ''' key alone, whatever the other columns currently hold.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim strWhere As New StringBuilder
        Dim delCmd As Command = New CommandClass()

        ' Plain text command, like the insert and update builders.
        delCmd.CommandType = CommandTypeEnum.adCmdText

        ' Create the Parameters
        delCmd.Parameters.Append(_SecuritizacaoContrato.Parameters.Num_sec)

        ' Declare Parameters
        delCmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(delCmd)

        ' The DELETE is appended with &= after the declarations that CriaDeclaracaoParametros
        ' produced. If the statement were assigned first and the declarations second, the
        ' declarations would overwrite it. The WHERE text comes from GetWherePrimaryKey in the
        ' base class.
        delCmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        ' Like the other builders, this one leaves execution and parameter values to the caller.
        Return delCmd
    End Function	

#End Region	

End Class
