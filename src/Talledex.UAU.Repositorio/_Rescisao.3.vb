' Exposes the columns of a rescission record, kept in a SqlClientEntity, as overridable properties
' in two styles. Typed properties pass GetField, given a fields member and the matching column
' name, to a type-specific getter or setter such as GetDouble or SetDouble. The s_ properties give
' a string view of other columns. Reading a null column yields an empty string, writing an empty
' string stores a null, and any other text is converted and then assigned through the typed
' property of that column. The properties keep no state of their own, so every read and write goes
' through the entity's accessors.
Imports System
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Rescisao
	Inherits SqlClientEntity

#Region " Class Member Declarations "

#End Region
	
#Region " Public Properties "

#Region "CodDep_Res"		
		''' <summary>
		''' Each typed accessor names its column twice, once as a fields member and once as a string
		''' literal. The literal is a separate copy of the name, so a rename must update both
		''' arguments in the getter and in the setter.
		''' </summary>
		Public Overridable Property CodDep_Res() As String		
			Get
				' Unlike the s_ properties below, no IsColumnNull test is made here. What a null
				' column yields is left entirely to GetString and GetField.
				Return GetString(GetField(fields.CodDep_Res, "CodDep_Res"))
			End Get
			Set(ByVal Value As String)
				' The value goes straight to SetString. Nothing here maps an empty string to a
				' null, unlike the string view setters further down.
				SetString(GetField(fields.CodDep_Res, "CodDep_Res"), Value)				
			End Set
		End Property
#End Region	

#Region "NumReintegracao_Res"		
		''' <summary>
		''' Same GetField pattern as above, with the Integer pair GetInteger and SetInteger.
		''' </summary>
		Public Overridable Property NumReintegracao_Res() As Integer		
			Get
				Return GetInteger(GetField(fields.NumReintegracao_Res, "NumReintegracao_Res"))
			End Get
			Set(ByVal Value As Integer)
				SetInteger(GetField(fields.NumReintegracao_Res, "NumReintegracao_Res"), Value)				
			End Set
		End Property
#End Region	

#Region "NumSeqAvPr_Res"		
		''' <summary>
		''' Integer column read and written through GetInteger and SetInteger. It has no null
		''' handling of its own.
		''' </summary>
		Public Overridable Property NumSeqAvPr_Res() As Integer		
			Get
				Return GetInteger(GetField(fields.NumSeqAvPr_Res, "NumSeqAvPr_Res"))
			End Get
			Set(ByVal Value As Integer)
				SetInteger(GetField(fields.NumSeqAvPr_Res, "NumSeqAvPr_Res"), Value)				
			End Set
		End Property
#End Region	

#Region "DataProjetada_Res"		
		''' <summary>
		''' DateTime is a value type, so this property cannot hand back Nothing for a null column.
		''' Callers needing to tell a null from a real date have no null test here to rely on.
		''' </summary>
		Public Overridable Property DataProjetada_Res() As DateTime		
			Get
				Return GetDateTime(GetField(fields.DataProjetada_Res, "DataProjetada_Res"))
			End Get
			Set(ByVal Value As DateTime)
				SetDateTime(GetField(fields.DataProjetada_Res, "DataProjetada_Res"), Value)				
			End Set
		End Property
#End Region	

#Region "BaseBrutaIRRF_Res"		
		''' <summary>
		''' Double column. The getter and setter pass the value unchanged between the caller and
		''' GetDouble or SetDouble.
		''' </summary>
		Public Overridable Property BaseBrutaIRRF_Res() As Double		
			Get
				Return GetDouble(GetField(fields.BaseBrutaIRRF_Res, "BaseBrutaIRRF_Res"))
			End Get
			Set(ByVal Value As Double)
				SetDouble(GetField(fields.BaseBrutaIRRF_Res, "BaseBrutaIRRF_Res"), Value)				
			End Set
		End Property
#End Region	

#Region "VlrDedIRRFPensao_Res"		
		''' <summary>
		''' Same Double path as BaseBrutaIRRF_Res. Only the column passed to GetField differs.
		''' </summary>
		Public Overridable Property VlrDedIRRFPensao_Res() As Double		
			Get
				Return GetDouble(GetField(fields.VlrDedIRRFPensao_Res, "VlrDedIRRFPensao_Res"))
			End Get
			Set(ByVal Value As Double)
				SetDouble(GetField(fields.VlrDedIRRFPensao_Res, "VlrDedIRRFPensao_Res"), Value)				
			End Set
		End Property
#End Region	

#Region "IndicaCalculoIRRF_Res"		
		''' <summary>
		''' Byte holds 0 to 255. A caller narrowing a larger Integer with CByte gets an
		''' OverflowException from the VB conversion before this setter is reached.
		''' </summary>
		Public Overridable Property IndicaCalculoIRRF_Res() As Byte		
			Get
				Return GetByte(GetField(fields.IndicaCalculoIRRF_Res, "IndicaCalculoIRRF_Res"))
			End Get
			Set(ByVal Value As Byte)
				SetByte(GetField(fields.IndicaCalculoIRRF_Res, "IndicaCalculoIRRF_Res"), Value)				
			End Set
		End Property
#End Region	

#Region "BaseBrutaIRRFDecterc_Res"		
		''' <summary>
		''' Double column on the same GetDouble and SetDouble path as the other IRRF base property.
		''' </summary>
		Public Overridable Property BaseBrutaIRRFDecterc_Res() As Double		
			Get
				Return GetDouble(GetField(fields.BaseBrutaIRRFDecterc_Res, "BaseBrutaIRRFDecterc_Res"))
			End Get
			Set(ByVal Value As Double)
				SetDouble(GetField(fields.BaseBrutaIRRFDecterc_Res, "BaseBrutaIRRFDecterc_Res"), Value)				
			End Set
		End Property
#End Region	

#Region "VlrDedIRRFPensaoDecterc_Res"		
		''' <summary>
		''' Double column paired with VlrDedIRRFPensao_Res. Both use identical accessor code against
		''' different columns.
		''' </summary>
		Public Overridable Property VlrDedIRRFPensaoDecterc_Res() As Double		
			Get
				Return GetDouble(GetField(fields.VlrDedIRRFPensaoDecterc_Res, "VlrDedIRRFPensaoDecterc_Res"))
			End Get
			Set(ByVal Value As Double)
				SetDouble(GetField(fields.VlrDedIRRFPensaoDecterc_Res, "VlrDedIRRFPensaoDecterc_Res"), Value)				
			End Set
		End Property
#End Region	

#Region "VlrDedIRRFDependente_Res"		
		''' <summary>
		''' Last typed property. From here on the section holds string views of the record's other
		''' columns.
		''' </summary>
		Public Overridable Property VlrDedIRRFDependente_Res() As Double		
			Get
				Return GetDouble(GetField(fields.VlrDedIRRFDependente_Res, "VlrDedIRRFDependente_Res"))
			End Get
			Set(ByVal Value As Double)
				SetDouble(GetField(fields.VlrDedIRRFDependente_Res, "VlrDedIRRFDependente_Res"), Value)				
			End Set
		End Property
#End Region	

#End Region

#Region " String Properties "

		''' <summary>
		''' String view over the NumCapRH_Res column. Round trip: reading a null column gives "",
		''' and writing that "" back stores a null again, so a null survives a read-then-write. A
		''' non-null value comes back as text from GetIntegerAsString.
		''' </summary>
		Public Overridable Property s_NumCapRH_Res() As String		
			Get
				' The null test runs before any conversion, so GetIntegerAsString is never reached
				' for a null column. It uses only the column name string, not the fields member.
				If(Me.IsColumnNull("NumCapRH_Res"))
				   Return String.Empty
				End If
				Return Me.GetIntegerAsString(GetField(fields.NumCapRH_Res, "NumCapRH_Res"))
			End Get
			Set(ByVal Value As String)
				' VB's = on strings treats Nothing as equal to "", so both Nothing and "" set the
				' column to null. A single space is not equal and goes on to conversion.
				If String.Empty = value Then
					Me.SetColumnNull("NumCapRH_Res")
				Else
					' The write goes through the overridable NumCapRH_Res property via Me. Any
					' override of that typed property therefore also sees writes made through this
					' string view.
					Me.NumCapRH_Res = Me.SetIntegerAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Same null-or-convert pattern, using the Byte helpers GetByteAsString and
		''' SetByteAsString.
		''' </summary>
		Public Overridable Property s_Num_Res() As String		
			Get
				If(Me.IsColumnNull("Num_Res"))
				   Return String.Empty
				End If
				' Reached only when Num_Res is not null. The text form comes from GetByteAsString.
				Return Me.GetByteAsString(GetField(fields.Num_Res, "Num_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Num_Res")
				Else
					Me.Num_Res = Me.SetByteAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Date columns round-trip as text only if SetDateTimeAsString accepts the text that
		''' GetDateTimeAsString produced for the same column.
		''' </summary>
		Public Overridable Property s_DataRescisao_Res() As String		
			Get
				If(Me.IsColumnNull("DataRescisao_Res"))
				   Return String.Empty
				End If
				' Reached only for a non-null date. Formatting is entirely up to
				' GetDateTimeAsString.
				Return Me.GetDateTimeAsString(GetField(fields.DataRescisao_Res, "DataRescisao_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("DataRescisao_Res")
				Else
					' Text other than "" or Nothing is converted, then assigned through the typed
					' DataRescisao_Res property.
					Me.DataRescisao_Res = Me.SetDateTimeAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Same DateTime string view as s_DataRescisao_Res, applied to the DataAviso_Res column.
		''' </summary>
		Public Overridable Property s_DataAviso_Res() As String		
			Get
				If(Me.IsColumnNull("DataAviso_Res"))
				   Return String.Empty
				End If
				Return Me.GetDateTimeAsString(GetField(fields.DataAviso_Res, "DataAviso_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("DataAviso_Res")
				Else
					Me.DataAviso_Res = Me.SetDateTimeAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Byte-backed string view. An empty string clears the column instead of storing zero.
		''' </summary>
		Public Overridable Property s_QtdeFerias_Res() As String		
			Get
				If(Me.IsColumnNull("QtdeFerias_Res"))
				   Return String.Empty
				End If
				Return Me.GetByteAsString(GetField(fields.QtdeFerias_Res, "QtdeFerias_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("QtdeFerias_Res")
				Else
					Me.QtdeFerias_Res = Me.SetByteAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Double-backed view. Writing "" stores a null, while writing "0" stores a value. Reading
		''' back tells the two apart: "" versus the text GetDoubleAsString gives for zero.
		''' </summary>
		Public Overridable Property s_ValorTetoINSS_Res() As String		
			Get
				If(Me.IsColumnNull("ValorTetoINSS_Res"))
				   Return String.Empty
				End If
				Return Me.GetDoubleAsString(GetField(fields.ValorTetoINSS_Res, "ValorTetoINSS_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("ValorTetoINSS_Res")
				Else
					Me.ValorTetoINSS_Res = Me.SetDoubleAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Boolean-backed view. The column can hold three states here: null (read as ""), and the
		''' two texts GetBooleanAsString produces.
		''' </summary>
		Public Overridable Property s_IndenizacaoAviso_Res() As String		
			Get
				If(Me.IsColumnNull("IndenizacaoAviso_Res"))
				   Return String.Empty
				End If
				Return Me.GetBooleanAsString(GetField(fields.IndenizacaoAviso_Res, "IndenizacaoAviso_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("IndenizacaoAviso_Res")
				Else
					' SetBooleanAsString turns the text into the value assigned to
					' IndenizacaoAviso_Res. Only "" and Nothing bypass it.
					Me.IndenizacaoAviso_Res = Me.SetBooleanAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Same three-state Boolean view, applied to the Aviso_Res column.
		''' </summary>
		Public Overridable Property s_Aviso_Res() As String		
			Get
				If(Me.IsColumnNull("Aviso_Res"))
				   Return String.Empty
				End If
				Return Me.GetBooleanAsString(GetField(fields.Aviso_Res, "Aviso_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Aviso_Res")
				Else
					Me.Aviso_Res = Me.SetBooleanAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Boolean view of AvisoIndenizado_Res. It is kept distinct from IndenizacaoAviso_Res above
		''' by the column named in each call.
		''' </summary>
		Public Overridable Property s_AvisoIndenizado_Res() As String		
			Get
				If(Me.IsColumnNull("AvisoIndenizado_Res"))
				   Return String.Empty
				End If
				Return Me.GetBooleanAsString(GetField(fields.AvisoIndenizado_Res, "AvisoIndenizado_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("AvisoIndenizado_Res")
				Else
					Me.AvisoIndenizado_Res = Me.SetBooleanAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Byte-backed view. The null check guards GetByteAsString exactly as in s_Num_Res.
		''' </summary>
		Public Overridable Property s_QtdeDiasAviso_Res() As String		
			Get
				If(Me.IsColumnNull("QtdeDiasAviso_Res"))
				   Return String.Empty
				End If
				Return Me.GetByteAsString(GetField(fields.QtdeDiasAviso_Res, "QtdeDiasAviso_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("QtdeDiasAviso_Res")
				Else
					Me.QtdeDiasAviso_Res = Me.SetByteAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Boolean view. Clearing is done only with "" or Nothing, not with any false-like text.
		''' </summary>
		Public Overridable Property s_IndMesConvencao_Res() As String		
			Get
				If(Me.IsColumnNull("IndMesConvencao_Res"))
				   Return String.Empty
				End If
				Return Me.GetBooleanAsString(GetField(fields.IndMesConvencao_Res, "IndMesConvencao_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("IndMesConvencao_Res")
				Else
					Me.IndMesConvencao_Res = Me.SetBooleanAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Boolean view of FimContratoExperiencia_Res, following the same null-or-convert pattern.
		''' </summary>
		Public Overridable Property s_FimContratoExperiencia_Res() As String		
			Get
				If(Me.IsColumnNull("FimContratoExperiencia_Res"))
				   Return String.Empty
				End If
				Return Me.GetBooleanAsString(GetField(fields.FimContratoExperiencia_Res, "FimContratoExperiencia_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("FimContratoExperiencia_Res")
				Else
					Me.FimContratoExperiencia_Res = Me.SetBooleanAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Double-backed view of ValorAdiantamento_Res.
		''' </summary>
		Public Overridable Property s_ValorAdiantamento_Res() As String		
			Get
				If(Me.IsColumnNull("ValorAdiantamento_Res"))
				   Return String.Empty
				End If
				Return Me.GetDoubleAsString(GetField(fields.ValorAdiantamento_Res, "ValorAdiantamento_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("ValorAdiantamento_Res")
				Else
					Me.ValorAdiantamento_Res = Me.SetDoubleAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Double-backed view of ValorFGTSAnt_Res. Null and zero stay distinguishable through this
		''' property.
		''' </summary>
		Public Overridable Property s_ValorFGTSAnt_Res() As String		
			Get
				If(Me.IsColumnNull("ValorFGTSAnt_Res"))
				   Return String.Empty
				End If
				Return Me.GetDoubleAsString(GetField(fields.ValorFGTSAnt_Res, "ValorFGTSAnt_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("ValorFGTSAnt_Res")
				Else
					Me.ValorFGTSAnt_Res = Me.SetDoubleAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Double-backed view of ValorFGTSMulta_Res.
		''' </summary>
		Public Overridable Property s_ValorFGTSMulta_Res() As String		
			Get
				If(Me.IsColumnNull("ValorFGTSMulta_Res"))
				   Return String.Empty
				End If
				Return Me.GetDoubleAsString(GetField(fields.ValorFGTSMulta_Res, "ValorFGTSMulta_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("ValorFGTSMulta_Res")
				Else
					Me.ValorFGTSMulta_Res = Me.SetDoubleAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Double-backed view. Although the column counts hours, it uses the Double helpers, not
		''' the Integer ones.
		''' </summary>
		Public Overridable Property s_QtdeHoraTrab_Res() As String		
			Get
				If(Me.IsColumnNull("QtdeHoraTrab_Res"))
				   Return String.Empty
				End If
				Return Me.GetDoubleAsString(GetField(fields.QtdeHoraTrab_Res, "QtdeHoraTrab_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("QtdeHoraTrab_Res")
				Else
					Me.QtdeHoraTrab_Res = Me.SetDoubleAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Double-backed view of ValorSalario_Res.
		''' </summary>
		Public Overridable Property s_ValorSalario_Res() As String		
			Get
				If(Me.IsColumnNull("ValorSalario_Res"))
				   Return String.Empty
				End If
				Return Me.GetDoubleAsString(GetField(fields.ValorSalario_Res, "ValorSalario_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("ValorSalario_Res")
				Else
					Me.ValorSalario_Res = Me.SetDoubleAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Double-backed view of ValorMedias_Res.
		''' </summary>
		Public Overridable Property s_ValorMedias_Res() As String		
			Get
				If(Me.IsColumnNull("ValorMedias_Res"))
				   Return String.Empty
				End If
				Return Me.GetDoubleAsString(GetField(fields.ValorMedias_Res, "ValorMedias_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("ValorMedias_Res")
				Else
					Me.ValorMedias_Res = Me.SetDoubleAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Byte-backed view of Semana_Res.
		''' </summary>
		Public Overridable Property s_Semana_Res() As String		
			Get
				If(Me.IsColumnNull("Semana_Res"))
				   Return String.Empty
				End If
				Return Me.GetByteAsString(GetField(fields.Semana_Res, "Semana_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Semana_Res")
				Else
					Me.Semana_Res = Me.SetByteAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' DateTime view of DataMedia_Res. The same round-trip condition applies as for
		''' s_DataRescisao_Res.
		''' </summary>
		Public Overridable Property s_DataMedia_Res() As String		
			Get
				If(Me.IsColumnNull("DataMedia_Res"))
				   Return String.Empty
				End If
				Return Me.GetDateTimeAsString(GetField(fields.DataMedia_Res, "DataMedia_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("DataMedia_Res")
				Else
					Me.DataMedia_Res = Me.SetDateTimeAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Boolean view of CalculaDSR_Res.
		''' </summary>
		Public Overridable Property s_CalculaDSR_Res() As String		
			Get
				If(Me.IsColumnNull("CalculaDSR_Res"))
				   Return String.Empty
				End If
				Return Me.GetBooleanAsString(GetField(fields.CalculaDSR_Res, "CalculaDSR_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("CalculaDSR_Res")
				Else
					Me.CalculaDSR_Res = Me.SetBooleanAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Byte-backed view of NumMesesMedia_Res.
		''' </summary>
		Public Overridable Property s_NumMesesMedia_Res() As String		
			Get
				If(Me.IsColumnNull("NumMesesMedia_Res"))
				   Return String.Empty
				End If
				Return Me.GetByteAsString(GetField(fields.NumMesesMedia_Res, "NumMesesMedia_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("NumMesesMedia_Res")
				Else
					Me.NumMesesMedia_Res = Me.SetByteAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Double-backed view. It pairs with the Boolean s_CalculaDSR_Res above but is read and
		''' written independently.
		''' </summary>
		Public Overridable Property s_QtdeDiasDSR_Res() As String		
			Get
				If(Me.IsColumnNull("QtdeDiasDSR_Res"))
				   Return String.Empty
				End If
				Return Me.GetDoubleAsString(GetField(fields.QtdeDiasDSR_Res, "QtdeDiasDSR_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("QtdeDiasDSR_Res")
				Else
					Me.QtdeDiasDSR_Res = Me.SetDoubleAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Boolean view of DescValeTrans_Res.
		''' </summary>
		Public Overridable Property s_DescValeTrans_Res() As String		
			Get
				If(Me.IsColumnNull("DescValeTrans_Res"))
				   Return String.Empty
				End If
				Return Me.GetBooleanAsString(GetField(fields.DescValeTrans_Res, "DescValeTrans_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("DescValeTrans_Res")
				Else
					Me.DescValeTrans_Res = Me.SetBooleanAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Double-backed view of ValorFixo_Res.
		''' </summary>
		Public Overridable Property s_ValorFixo_Res() As String		
			Get
				If(Me.IsColumnNull("ValorFixo_Res"))
				   Return String.Empty
				End If
				Return Me.GetDoubleAsString(GetField(fields.ValorFixo_Res, "ValorFixo_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("ValorFixo_Res")
				Else
					Me.ValorFixo_Res = Me.SetDoubleAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Boolean view of PagaDecTerceiro_Res.
		''' </summary>
		Public Overridable Property s_PagaDecTerceiro_Res() As String		
			Get
				If(Me.IsColumnNull("PagaDecTerceiro_Res"))
				   Return String.Empty
				End If
				Return Me.GetBooleanAsString(GetField(fields.PagaDecTerceiro_Res, "PagaDecTerceiro_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("PagaDecTerceiro_Res")
				Else
					Me.PagaDecTerceiro_Res = Me.SetBooleanAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' The column is itself textual, yet an empty string still cannot be stored through this
		''' view. Writing "" stores a null, so a stored empty value and a null become the same thing
		''' once written here.
		''' </summary>
		Public Overridable Property s_CodSaqueFGTS_Res() As String		
			Get
				If(Me.IsColumnNull("CodSaqueFGTS_Res"))
				   Return String.Empty
				End If
				' Reached only when the column is not null. The text passes through
				' GetStringAsString, not GetString.
				Return Me.GetStringAsString(GetField(fields.CodSaqueFGTS_Res, "CodSaqueFGTS_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("CodSaqueFGTS_Res")
				Else
					' Non-empty text is passed through SetStringAsString and then assigned via the
					' typed CodSaqueFGTS_Res property.
					Me.CodSaqueFGTS_Res = Me.SetStringAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Byte-backed view of QtdeDiasFerColetivas_Res.
		''' </summary>
		Public Overridable Property s_QtdeDiasFerColetivas_Res() As String		
			Get
				If(Me.IsColumnNull("QtdeDiasFerColetivas_Res"))
				   Return String.Empty
				End If
				Return Me.GetByteAsString(GetField(fields.QtdeDiasFerColetivas_Res, "QtdeDiasFerColetivas_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("QtdeDiasFerColetivas_Res")
				Else
					Me.QtdeDiasFerColetivas_Res = Me.SetByteAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Boolean view of HorasExtras_Res.
		''' </summary>
		Public Overridable Property s_HorasExtras_Res() As String		
			Get
				If(Me.IsColumnNull("HorasExtras_Res"))
				   Return String.Empty
				End If
				Return Me.GetBooleanAsString(GetField(fields.HorasExtras_Res, "HorasExtras_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("HorasExtras_Res")
				Else
					Me.HorasExtras_Res = Me.SetBooleanAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Double-backed view of ValorMediasFerias_Res. It is a separate column from the
		''' ValorMedias_Res view above.
		''' </summary>
		Public Overridable Property s_ValorMediasFerias_Res() As String		
			Get
				If(Me.IsColumnNull("ValorMediasFerias_Res"))
				   Return String.Empty
				End If
				Return Me.GetDoubleAsString(GetField(fields.ValorMediasFerias_Res, "ValorMediasFerias_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("ValorMediasFerias_Res")
				Else
					Me.ValorMediasFerias_Res = Me.SetDoubleAsString( value)					
				End If
			End Set
		End Property
		
		''' <summary>
		''' Last string view, a Boolean view of MesAntFechado_Res. Like every s_ property here, it
		''' maps null to "" on read and ""/Nothing to null on write.
		''' </summary>
		Public Overridable Property s_MesAntFechado_Res() As String		
			Get
				If(Me.IsColumnNull("MesAntFechado_Res"))
				   Return String.Empty
				End If
				Return Me.GetBooleanAsString(GetField(fields.MesAntFechado_Res, "MesAntFechado_Res"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("MesAntFechado_Res")
				Else
					Me.MesAntFechado_Res = Me.SetBooleanAsString( value)					
				End If
			End Set
		End Property
		
#End Region

End Class
