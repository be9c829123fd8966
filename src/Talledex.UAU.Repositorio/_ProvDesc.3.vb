' Presents each column of one table row as a string property and builds the ADO commands that
' insert, update or delete that row. Each string getter first asks the base class whether the
' column is null and returns String.Empty if so; otherwise it reads the field by both its field
' entry and column name and formats it with a type-specific base helper. Each setter reverses
' this: an empty string becomes a null column, and anything else is converted and assigned to the
' matching typed property. The Where and Aggregate properties lazily create one clause object
' each, bound to this entity and cached in _whereClause and _aggregateClause. Insert and update
' take their parameter set from CreateParameters, while delete uses only the CodProvDesc_PD
' parameter and the base primary-key WHERE text.
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ProvDesc
Inherits SqlClientEntity

#Region "String Properties" 

        ''' <summary>
        ''' Integer column exposed as text. Null and empty are one value here: a null column reads
        ''' back as String.Empty, and assigning String.Empty stores null, so callers cannot tell an
        ''' empty input from a missing one. Because VB string equality treats Nothing as equal to
        ''' String.Empty, assigning Nothing also clears the column.
        ''' </summary>
        Public Overridable Property s_CodEntidade_PD As String
            Get
                ' The column name is written out again in GetField and SetColumnNull, and the
                ' fields entry names it too; all of them must refer to the same column, or the
                ' null check and the read will look at different columns.
                If MyBase.IsColumnNull("CodEntidade_PD") Then
                    Return String.Empty
                Else
                    ' The integer value is formatted by GetIntegerAsString, so the exact text form
                    ' is decided by the base class, not here.
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodEntidade_PD, "CodEntidade_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                ' Only an exactly empty string takes the null branch; a string of spaces does not
                ' equal String.Empty and is handed to the conversion helper instead.
                If String.Empty = value Then
                     MyBase.SetColumnNull("CodEntidade_PD")
                Else
                     ' Parsing is left to SetIntegerAsString, and the result goes through the
                     ' typed CodEntidade_PD setter, so any check or failure on non-numeric text
                     ' happens there rather than in this property.
                     Me.CodEntidade_PD = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property
		
        ''' <summary>
        ''' String column. A stored empty string is indistinguishable from null when read through
        ''' this property, and writing that value back stores null, so a round trip through s_Cap_PD
        ''' turns empty text into null.
        ''' </summary>
        Public Overridable Property s_Cap_PD As String
            Get
                If MyBase.IsColumnNull("Cap_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.Cap_PD, "Cap_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("Cap_PD")
                Else
                     Me.Cap_PD = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property
		
        ''' <summary>
        ''' Same null-to-empty mapping as s_Cap_PD; non-empty text passes through SetStringAsString
        ''' before reaching the typed UsrAlt_PD property.
        ''' </summary>
        Public Overridable Property s_UsrAlt_PD As String
            Get
                If MyBase.IsColumnNull("UsrAlt_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_PD, "UsrAlt_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("UsrAlt_PD")
                Else
                     Me.UsrAlt_PD = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property
		
        ''' <summary>
        ''' Date/time column as text. Reading formats with GetDateTimeAsString and writing parses
        ''' with SetDateTimeAsString, so the accepted input format is whatever those base helpers
        ''' use, and text read here and written back passes through the same pair of helpers.
        ''' </summary>
        Public Overridable Property s_DataAlt_PD As String
            Get
                If MyBase.IsColumnNull("DataAlt_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_PD, "DataAlt_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("DataAlt_PD")
                Else
                     Me.DataAlt_PD = MyBase.SetDateTimeAsString(value)
                End If
            End Set
        End Property
		
        ''' <summary>
        ''' Boolean column as text, converted by GetBooleanAsString and SetBooleanAsString. Null is
        ''' a third state besides true and false: an empty string writes null rather than false.
        ''' </summary>
        Public Overridable Property s_Retencao_PD As String
            Get
                If MyBase.IsColumnNull("Retencao_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Retencao_PD, "Retencao_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("Retencao_PD")
                Else
                     Me.Retencao_PD = MyBase.SetBooleanAsString(value)
                End If
            End Set
        End Property
		
        Public Overridable Property s_CodTv_PD As String
            Get
                If MyBase.IsColumnNull("CodTv_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTv_PD, "CodTv_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("CodTv_PD")
                Else
                     Me.CodTv_PD = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property
		
        ''' <summary>
        ''' Integer column with the same pattern as s_CodEntidade_PD, so clearing it with an empty
        ''' string sets the column to null instead of zero.
        ''' </summary>
        Public Overridable Property s_CodPesFav_PD As String
            Get
                If MyBase.IsColumnNull("CodPesFav_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPesFav_PD, "CodPesFav_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("CodPesFav_PD")
                Else
                     Me.CodPesFav_PD = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property
		
        Public Overridable Property s_ChequeNominal_PD As String
            Get
                If MyBase.IsColumnNull("ChequeNominal_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.ChequeNominal_PD, "ChequeNominal_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("ChequeNominal_PD")
                Else
                     Me.ChequeNominal_PD = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property
		
        ''' <summary>
        ''' Second boolean column; as with s_Retencao_PD, a null column reads as String.Empty, never
        ''' as the text for false.
        ''' </summary>
        Public Overridable Property s_DiasTrab_PD As String
            Get
                If MyBase.IsColumnNull("DiasTrab_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetBooleanAsString(MyBase.GetField(fields.DiasTrab_PD, "DiasTrab_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("DiasTrab_PD")
                Else
                     Me.DiasTrab_PD = MyBase.SetBooleanAsString(value)
                End If
            End Set
        End Property
		
        Public Overridable Property s_CodEventoRes_PD As String
            Get
                If MyBase.IsColumnNull("CodEventoRes_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.CodEventoRes_PD, "CodEventoRes_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("CodEventoRes_PD")
                Else
                     Me.CodEventoRes_PD = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property
		
        Public Overridable Property s_CodEventoPonto_PD As String
            Get
                If MyBase.IsColumnNull("CodEventoPonto_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.CodEventoPonto_PD, "CodEventoPonto_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("CodEventoPonto_PD")
                Else
                     Me.CodEventoPonto_PD = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property
		
        ''' <summary>
        ''' Byte column as text, via GetByteAsString and SetByteAsString. This setter applies no
        ''' range check of its own, so text outside a byte's 0 to 255 range is handled by
        ''' SetByteAsString or the typed Anexos_PD setter.
        ''' </summary>
        Public Overridable Property s_Anexos_PD As String
            Get
                If MyBase.IsColumnNull("Anexos_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_PD, "Anexos_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("Anexos_PD")
                Else
                     Me.Anexos_PD = MyBase.SetByteAsString(value)
                End If
            End Set
        End Property
		
        ''' <summary>
        ''' Another byte column; zero and null stay distinct, since only String.Empty writes null
        ''' while the text of zero goes through SetByteAsString.
        ''' </summary>
        Public Overridable Property s_Salario_PD As String
            Get
                If MyBase.IsColumnNull("Salario_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.Salario_PD, "Salario_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("Salario_PD")
                Else
                     Me.Salario_PD = MyBase.SetByteAsString(value)
                End If
            End Set
        End Property
		
        Public Overridable Property s_Natureza_PD As String
            Get
                If MyBase.IsColumnNull("Natureza_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.Natureza_PD, "Natureza_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("Natureza_PD")
                Else
                     Me.Natureza_PD = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property
		
        ''' <summary>
        ''' NumProcINSS_PD, NumProcIRRF_PD and NumProcFGTS_PD below share the integer pattern; each
        ''' is cleared independently by assigning String.Empty to its own property.
        ''' </summary>
        Public Overridable Property s_NumProcINSS_PD As String
            Get
                If MyBase.IsColumnNull("NumProcINSS_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProcINSS_PD, "NumProcINSS_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("NumProcINSS_PD")
                Else
                     Me.NumProcINSS_PD = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property
		
        Public Overridable Property s_NumProcIRRF_PD As String
            Get
                If MyBase.IsColumnNull("NumProcIRRF_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProcIRRF_PD, "NumProcIRRF_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("NumProcIRRF_PD")
                Else
                     Me.NumProcIRRF_PD = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property
		
        Public Overridable Property s_NumProcFGTS_PD As String
            Get
                If MyBase.IsColumnNull("NumProcFGTS_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProcFGTS_PD, "NumProcFGTS_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("NumProcFGTS_PD")
                Else
                     Me.NumProcFGTS_PD = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property
		
        ''' <summary>
        ''' Byte column read and written through the byte helpers, with the same empty-means-null
        ''' rule as the other properties.
        ''' </summary>
        Public Overridable Property s_VerbaIrrfPlr_PD As String
            Get
                If MyBase.IsColumnNull("VerbaIrrfPlr_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.VerbaIrrfPlr_PD, "VerbaIrrfPlr_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("VerbaIrrfPlr_PD")
                Else
                     Me.VerbaIrrfPlr_PD = MyBase.SetByteAsString(value)
                End If
            End Set
        End Property
		
        Public Overridable Property s_DiasHoras_PD As String
            Get
                If MyBase.IsColumnNull("DiasHoras_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.DiasHoras_PD, "DiasHoras_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("DiasHoras_PD")
                Else
                     Me.DiasHoras_PD = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property
		
        ''' <summary>
        ''' CodIncINSS_PD, CodIncIRRF_PD and CodIncFGTS_PD are string columns, so unlike the NumProc
        ''' integer columns above, their text goes through SetStringAsString rather than an integer
        ''' parser.
        ''' </summary>
        Public Overridable Property s_CodIncINSS_PD As String
            Get
                If MyBase.IsColumnNull("CodIncINSS_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIncINSS_PD, "CodIncINSS_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("CodIncINSS_PD")
                Else
                     Me.CodIncINSS_PD = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property
		
        Public Overridable Property s_CodIncIRRF_PD As String
            Get
                If MyBase.IsColumnNull("CodIncIRRF_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIncIRRF_PD, "CodIncIRRF_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("CodIncIRRF_PD")
                Else
                     Me.CodIncIRRF_PD = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property
		
        Public Overridable Property s_CodIncFGTS_PD As String
            Get
                If MyBase.IsColumnNull("CodIncFGTS_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIncFGTS_PD, "CodIncFGTS_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("CodIncFGTS_PD")
                Else
                     Me.CodIncFGTS_PD = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property
		
        Public Overridable Property s_ExtensaoDecisao_PD As String
            Get
                If MyBase.IsColumnNull("ExtensaoDecisao_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.ExtensaoDecisao_PD, "ExtensaoDecisao_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("ExtensaoDecisao_PD")
                Else
                     Me.ExtensaoDecisao_PD = MyBase.SetByteAsString(value)
                End If
            End Set
        End Property
		
        ''' <summary>
        ''' Paired by name with s_TerminoValidade_PD below, but each property converts and nulls
        ''' only its own column.
        ''' </summary>
        Public Overridable Property s_InicioValidade_PD As String
            Get
                If MyBase.IsColumnNull("InicioValidade_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.InicioValidade_PD, "InicioValidade_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("InicioValidade_PD")
                Else
                     Me.InicioValidade_PD = MyBase.SetDateTimeAsString(value)
                End If
            End Set
        End Property
		
        Public Overridable Property s_TerminoValidade_PD As String
            Get
                If MyBase.IsColumnNull("TerminoValidade_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.TerminoValidade_PD, "TerminoValidade_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("TerminoValidade_PD")
                Else
                     Me.TerminoValidade_PD = MyBase.SetDateTimeAsString(value)
                End If
            End Set
        End Property
		
        ''' <summary>
        ''' DiasTrabDescFolha_PD, DiasTrabDescAdiant_PD and DiasTrabDescRescisao_PD are byte
        ''' columns, distinct from the boolean DiasTrab_PD, so they take numeric text rather than
        ''' boolean text.
        ''' </summary>
        Public Overridable Property s_DiasTrabDescFolha_PD As String
            Get
                If MyBase.IsColumnNull("DiasTrabDescFolha_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.DiasTrabDescFolha_PD, "DiasTrabDescFolha_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("DiasTrabDescFolha_PD")
                Else
                     Me.DiasTrabDescFolha_PD = MyBase.SetByteAsString(value)
                End If
            End Set
        End Property
		
        Public Overridable Property s_DiasTrabDescAdiant_PD As String
            Get
                If MyBase.IsColumnNull("DiasTrabDescAdiant_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.DiasTrabDescAdiant_PD, "DiasTrabDescAdiant_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("DiasTrabDescAdiant_PD")
                Else
                     Me.DiasTrabDescAdiant_PD = MyBase.SetByteAsString(value)
                End If
            End Set
        End Property
		
        Public Overridable Property s_DiasTrabDescRescisao_PD As String
            Get
                If MyBase.IsColumnNull("DiasTrabDescRescisao_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.DiasTrabDescRescisao_PD, "DiasTrabDescRescisao_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("DiasTrabDescRescisao_PD")
                Else
                     Me.DiasTrabDescRescisao_PD = MyBase.SetByteAsString(value)
                End If
            End Set
        End Property
		
        Public Overridable Property s_CapEstorno_PD As String
            Get
                If MyBase.IsColumnNull("CapEstorno_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.CapEstorno_PD, "CapEstorno_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("CapEstorno_PD")
                Else
                     Me.CapEstorno_PD = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property
		
        ''' <summary>
        ''' Null and empty text are merged here too, so a cleared value is stored as null, not as an
        ''' empty string.
        ''' </summary>
        Public Overridable Property s_Observacao_PD As String
            Get
                If MyBase.IsColumnNull("Observacao_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.Observacao_PD, "Observacao_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("Observacao_PD")
                Else
                     Me.Observacao_PD = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property
		
        ''' <summary>
        ''' Byte column, paired by name with s_AlocacaoDiasTrabDesc_PD; both go through the byte
        ''' helpers.
        ''' </summary>
        Public Overridable Property s_Alocacao_PD As String
            Get
                If MyBase.IsColumnNull("Alocacao_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.Alocacao_PD, "Alocacao_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("Alocacao_PD")
                Else
                     Me.Alocacao_PD = MyBase.SetByteAsString(value)
                End If
            End Set
        End Property
		
        Public Overridable Property s_AlocacaoDiasTrabDesc_PD As String
            Get
                If MyBase.IsColumnNull("AlocacaoDiasTrabDesc_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.AlocacaoDiasTrabDesc_PD, "AlocacaoDiasTrabDesc_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("AlocacaoDiasTrabDesc_PD")
                Else
                     Me.AlocacaoDiasTrabDesc_PD = MyBase.SetByteAsString(value)
                End If
            End Set
        End Property
		
        ''' <summary>
        ''' Integer column; like every property above, assigning String.Empty or Nothing clears it
        ''' to null.
        ''' </summary>
        Public Overridable Property s_IncImp_PD As String
            Get
                If MyBase.IsColumnNull("IncImp_PD") Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.IncImp_PD, "IncImp_PD"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                     MyBase.SetColumnNull("IncImp_PD")
                Else
                     Me.IncImp_PD = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property
		
#End Region  	

#Region "Where Clause"
        ''' <summary>
        ''' Created on first access and cached, so every later read returns the same WhereClause
        ''' bound to this entity, and whatever state it holds carries over between accesses.
        ''' </summary>
        Public ReadOnly Property Where As WhereClause
            Get
                If _whereClause Is Nothing Then
                    _whereClause = New WhereClause(Me)
                End If
                Return _whereClause
            End Get
        End Property
#End Region

#Region "Aggregate Clause"
        ''' <summary>
        ''' Lazily created and cached in the same way as Where, so repeated reads share one
        ''' AggregateClause bound to this entity.
        ''' </summary>
        Public ReadOnly Property Aggregate As AggregateClause
            Get
                If _aggregateClause Is Nothing Then
                    _aggregateClause = New AggregateClause(Me)
                End If
                Return _aggregateClause
            End Get
        End Property
#End Region

#Region "Commands"
        Protected Overrides Function GetInsertCommand() As Command
            ' A new CommandClass is built on each call, so commands are not shared between
            ' operations.
            Dim cmd As Command = New CommandClass()
            Dim columnList As New StringBuilder()
            Dim valueList As New StringBuilder()
            cmd.CommandType = CommandTypeEnum.adCmdText
            CreateParameters(cmd)
            For Each param As Parameter In cmd.Parameters
                columnList.Append("[")
                ' Every @ in the parameter name is removed, so parameter names must equal column
                ' names apart from the @ characters.
                columnList.Append(param.Name.Replace("@", ""))
                columnList.Append("],")
                valueList.Append("?,")
            Next
            ' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters
            ' must add at least one parameter, because an empty list gives a length of -1 and the
            ' call throws ArgumentOutOfRangeException.
            cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columnList.ToString(0, columnList.Length - 1), valueList.ToString(0, valueList.Length - 1))
            Return cmd
        End Function

        ''' <summary>
        ''' Reuses the full parameter set from CreateParameters, so insert and update carry the same
        ''' parameters; the SQL text itself is composed by GetSQLUpdate from that collection.
        ''' </summary>
        Protected Overrides Function GetUpdateCommand() As Command
            Dim cmd As Command = New CommandClass()
            cmd.CommandType = CommandTypeEnum.adCmdText
            CreateParameters(cmd)
            ' CreateParameters must run first, since GetSQLUpdate builds its text from
            ' cmd.Parameters.
            cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
            Return cmd
        End Function

        ''' <summary>
        ''' Unlike insert and update, delete carries only the CodProvDesc_PD parameter, so the row
        ''' is located by that key alone.
        ''' </summary>
        Protected Overrides Function GetDeleteCommand() As Command
            Dim cmd As Command = New CommandClass()
            cmd.CommandType = CommandTypeEnum.adCmdText
            ' The parameter is appended before the helper call, so the command passed to
            ' CriaDeclaracaoParametros already holds the key parameter.
            cmd.Parameters.Append(Parameters.CodProvDesc_PD)
            ' The helper's text is placed first and the DELETE is appended to it with &=, so
            ' assigning CommandText afterwards would discard that leading text.
            cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
            ' The table name is bracketed from QuerySource and the condition text comes from
            ' GetWherePrimaryKey; no other column limits the delete.
            cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
            Return cmd
        End Function
#End Region

End Class
