' Maps one row of a table of earnings and deductions onto the properties of the _ProvDesc entity,
' and hands every column read and write to helpers inherited from SqlClientEntity. The typed
' properties find a column by passing both the fields entry and the column name to GetField, then
' call the GetX or SetX helper that matches the column type. The s_ prefixed properties show a
' column as text. A null column reads as an empty string, and an empty or Nothing value writes a
' database null. Any other text is converted by a SetXAsString helper and assigned through the
' typed property of the same column. This part of the class declares no member fields of its own,
' so all state lives in the base entity.
Imports System
Imports System.Data
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ProvDesc
  Inherits SqlClientEntity

#Region " Class Member Declarations "

#End Region

#Region " Properties "
  '/**
  '* Código do incidência de INSS
  '*/
  Public Overridable Property CodIncINSS_PD() As String
      Get
          ' GetField receives both the fields entry and the literal column name, so a column
          ' rename has to change both arguments together, here and in the setter below.
          Return Me.GetString(Me.GetField(fields.CodIncINSS_PD, "CodIncINSS_PD"))
      End Get
      Set(ByVal Value As String)
          ' This typed setter does not turn an empty value into a null the way the s_ wrappers do,
          ' so an empty code is passed to SetString as a value.
          Me.SetString(Me.GetField(fields.CodIncINSS_PD, "CodIncINSS_PD"), Value)
      End Set
  End Property


  '/**
  '* Código da incidência do IRRF
  '*/
  Public Overridable Property CodIncIRRF_PD() As String
      Get
          Return Me.GetString(Me.GetField(fields.CodIncIRRF_PD, "CodIncIRRF_PD"))
      End Get
      Set(ByVal Value As String)
          Me.SetString(Me.GetField(fields.CodIncIRRF_PD, "CodIncIRRF_PD"), Value)
      End Set
  End Property


  '/**
  '* Código da incidência de FGTS
  '*/
  Public Overridable Property CodIncFGTS_PD() As String
      Get
          Return Me.GetString(Me.GetField(fields.CodIncFGTS_PD, "CodIncFGTS_PD"))
      End Get
      Set(ByVal Value As String)
          Me.SetString(Me.GetField(fields.CodIncFGTS_PD, "CodIncFGTS_PD"), Value)
      End Set
  End Property


  '/**
  '* Extensão da Lei ou Decisão
  '*/
  Public Overridable Property ExtensaoDecisao_PD() As Byte
      Get
          ' The Byte type limits this property to 0 through 255, so a caller that converts a
          ' larger Integer into it fails at that conversion, before SetByte runs.
          Return Me.GetByte(Me.GetField(fields.ExtensaoDecisao_PD, "ExtensaoDecisao_PD"))
      End Get
      Set(ByVal Value As Byte)
          Me.SetByte(Me.GetField(fields.ExtensaoDecisao_PD, "ExtensaoDecisao_PD"), Value)
      End Set
  End Property


  '/**
  '* Início da Validade
  '*/
  Public Overridable Property InicioValidade_PD() As DateTime
      Get
          ' DateTime is a value type, so this getter cannot return Nothing for a missing date; a
          ' null column can only be detected through IsColumnNull, which this property does not
          ' call.
          Return Me.GetDateTime(Me.GetField(fields.InicioValidade_PD, "InicioValidade_PD"))
      End Get
      Set(ByVal Value As DateTime)
          Me.SetDateTime(Me.GetField(fields.InicioValidade_PD, "InicioValidade_PD"), Value)
      End Set
  End Property


  '/**
  '* Término da Validade
  '*/
  Public Overridable Property TerminoValidade_PD() As DateTime
      Get
          Return Me.GetDateTime(Me.GetField(fields.TerminoValidade_PD, "TerminoValidade_PD"))
      End Get
      Set(ByVal Value As DateTime)
          Me.SetDateTime(Me.GetField(fields.TerminoValidade_PD, "TerminoValidade_PD"), Value)
      End Set
  End Property


  '/**
  '* Dias Trabalhados para Desconto na Folha
  '*/
  Public Overridable Property DiasTrabDescFolha_PD() As Byte
      Get
          ' Each of the three DiasTrab properties maps its own Byte column, and setting one of
          ' them leaves the other two unchanged.
          Return Me.GetByte(Me.GetField(fields.DiasTrabDescFolha_PD, "DiasTrabDescFolha_PD"))
      End Get
      Set(ByVal Value As Byte)
          Me.SetByte(Me.GetField(fields.DiasTrabDescFolha_PD, "DiasTrabDescFolha_PD"), Value)
      End Set
  End Property


  '/**
  '* Dias Trabalhados para Desconto no Adiantamento
  '*/
  Public Overridable Property DiasTrabDescAdiant_PD() As Byte
      Get
          Return Me.GetByte(Me.GetField(fields.DiasTrabDescAdiant_PD, "DiasTrabDescAdiant_PD"))
      End Get
      Set(ByVal Value As Byte)
          Me.SetByte(Me.GetField(fields.DiasTrabDescAdiant_PD, "DiasTrabDescAdiant_PD"), Value)
      End Set
  End Property


  '/**
  '* Dias Trabalhados para Desconto na Rescisão
  '*/
  Public Overridable Property DiasTrabDescRescisao_PD() As Byte
      Get
          Return Me.GetByte(Me.GetField(fields.DiasTrabDescRescisao_PD, "DiasTrabDescRescisao_PD"))
      End Get
      Set(ByVal Value As Byte)
          Me.SetByte(Me.GetField(fields.DiasTrabDescRescisao_PD, "DiasTrabDescRescisao_PD"), Value)
      End Set
  End Property


  '/**
  '* Cap de Estorno
  '*/
  Public Overridable Property CapEstorno_PD() As String
      Get
          Return Me.GetString(Me.GetField(fields.CapEstorno_PD, "CapEstorno_PD"))
      End Get
      Set(ByVal Value As String)
          Me.SetString(Me.GetField(fields.CapEstorno_PD, "CapEstorno_PD"), Value)
      End Set
  End Property


  '/**
  '* Observação
  '*/
  Public Overridable Property Observacao_PD() As String
      Get
          Return Me.GetString(Me.GetField(fields.Observacao_PD, "Observacao_PD"))
      End Get
      Set(ByVal Value As String)
          Me.SetString(Me.GetField(fields.Observacao_PD, "Observacao_PD"), Value)
      End Set
  End Property


  Public Overridable Property Alocacao_PD() As Byte
      Get
          ' No description comes with this column, and this file does not interpret its value; it
          ' only moves the raw Byte in and out.
          Return Me.GetByte(Me.GetField(fields.Alocacao_PD, "Alocacao_PD"))
      End Get
      Set(ByVal Value As Byte)
          Me.SetByte(Me.GetField(fields.Alocacao_PD, "Alocacao_PD"), Value)
      End Set
  End Property


  Public Overridable Property AlocacaoDiasTrabDesc_PD() As Byte
      Get
          Return Me.GetByte(Me.GetField(fields.AlocacaoDiasTrabDesc_PD, "AlocacaoDiasTrabDesc_PD"))
      End Get
      Set(ByVal Value As Byte)
          Me.SetByte(Me.GetField(fields.AlocacaoDiasTrabDesc_PD, "AlocacaoDiasTrabDesc_PD"), Value)
      End Set
  End Property


  ''' <summary>
  ''' Stored through the Integer helpers, so at the property level it accepts negative values and
  ''' values over 255, unlike the Byte columns above.
  ''' </summary>
  Public Overridable Property IncImp_PD() As Integer
      Get
          Return Me.GetInteger(Me.GetField(fields.IncImp_PD, "IncImp_PD"))
      End Get
      Set(ByVal Value As Integer)
          Me.SetInteger(Me.GetField(fields.IncImp_PD, "IncImp_PD"), Value)
      End Set
  End Property


  '/**
  '* Código do provento ou 
  '* desconto
  '*/
  Public Overridable Property s_CodProvDesc_PD() As String
      Get
          ' A null column returns String.Empty before GetField runs, so the Short conversion below
          ' never receives a database null.
          If Me.IsColumnNull("CodProvDesc_PD") Then
              Return String.Empty
          End If
          ' GetShortAsString turns the Short column into text, and SetShortAsString in the setter
          ' reverses it.
          Return Me.GetShortAsString(Me.GetField(fields.CodProvDesc_PD, "CodProvDesc_PD"))
      End Get
      Set(ByVal Value As String)
          ' In Visual Basic, = treats Nothing as equal to an empty string, so both "" and Nothing
          ' take this branch and null the column. A value of "  " (spaces) is not equal and goes
          ' on to the converter.
          If String.Empty = Value Then
              Me.SetColumnNull("CodProvDesc_PD")
              ' Exit Property skips the assignment below, so the typed CodProvDesc_PD setter is
              ' not called when the column is set to null.
              Exit Property
          End If
          ' The write goes through the typed property rather than straight to the field, so an
          ' override of CodProvDesc_PD in a derived class also sees string input. The getter above
          ' reads the field directly and does not go through such an override.
          Me.CodProvDesc_PD = Me.SetShortAsString(Value)
      End Set
  End Property


  '/**
  '* Descrição
  '*/
  Public Overridable Property s_Descricao_PD() As String
      Get
          ' Round trip: setting this property to "" stores a null, and reading that null gives ""
          ' again. Through this property, an empty description and a null description therefore
          ' look the same.
          If Me.IsColumnNull("Descricao_PD") Then
              Return String.Empty
          End If
          Return Me.GetStringAsString(Me.GetField(fields.Descricao_PD, "Descricao_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("Descricao_PD")
              Exit Property
          End If
          ' A String column still goes through SetStringAsString, so every s_ setter follows the
          ' same convert-then-assign pattern whatever the column type.
          Me.Descricao_PD = Me.SetStringAsString(Value)
      End Set
  End Property


  '/**
  '* Tipo
  '*/
  Public Overridable Property s_Tipo_PD() As String
      Get
          If Me.IsColumnNull("Tipo_PD") Then
              Return String.Empty
          End If
          Return Me.GetStringAsString(Me.GetField(fields.Tipo_PD, "Tipo_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("Tipo_PD")
              Exit Property
          End If
          Me.Tipo_PD = Me.SetStringAsString(Value)
      End Set
  End Property


  '/**
  '* Tipo do cálculo
  '*/
  Public Overridable Property s_TipoCalculo_PD() As String
      Get
          If Me.IsColumnNull("TipoCalculo_PD") Then
              Return String.Empty
          End If
          ' For a Byte column the getter returns the number as text, and the setter parses the
          ' text back with SetByteAsString before assigning TipoCalculo_PD. Whatever that helper
          ' does with non-numeric or out-of-range text is what the caller gets.
          Return Me.GetByteAsString(Me.GetField(fields.TipoCalculo_PD, "TipoCalculo_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("TipoCalculo_PD")
              Exit Property
          End If
          ' Only this non-empty path reaches TipoCalculo_PD, so the typed Byte setter never
          ' receives an empty string.
          Me.TipoCalculo_PD = Me.SetByteAsString(Value)
      End Set
  End Property


  '/**
  '* Qtde/Valor
  '*/
  Public Overridable Property s_QtdeValor_PD() As String
      Get
          If Me.IsColumnNull("QtdeValor_PD") Then
              Return String.Empty
          End If
          Return Me.GetStringAsString(Me.GetField(fields.QtdeValor_PD, "QtdeValor_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("QtdeValor_PD")
              Exit Property
          End If
          Me.QtdeValor_PD = Me.SetStringAsString(Value)
      End Set
  End Property


  '/**
  '* Valor Porcentual
  '*/
  Public Overridable Property s_Porcentual_PD() As String
      Get
          If Me.IsColumnNull("Porcentual_PD") Then
              Return String.Empty
          End If
          ' GetDoubleAsString formats this Double and SetDoubleAsString parses it, so text read
          ' here and written back unchanged passes through both helpers before it is stored.
          Return Me.GetDoubleAsString(Me.GetField(fields.Porcentual_PD, "Porcentual_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("Porcentual_PD")
              Exit Property
          End If
          Me.Porcentual_PD = Me.SetDoubleAsString(Value)
      End Set
  End Property


  '/**
  '* Base de cálculo.
  '*/
  Public Overridable Property s_BaseCalculo_PD() As String
      Get
          If Me.IsColumnNull("BaseCalculo_PD") Then
              Return String.Empty
          End If
          Return Me.GetByteAsString(Me.GetField(fields.BaseCalculo_PD, "BaseCalculo_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("BaseCalculo_PD")
              Exit Property
          End If
          ' Same null mapping as the other Byte wrappers: "" or Nothing stores a null, and any
          ' other text is converted and then assigned to BaseCalculo_PD.
          Me.BaseCalculo_PD = Me.SetByteAsString(Value)
      End Set
  End Property


  '/**
  '* Define as rubricas de Hora Extra par a obter o somatório para 
  '* cálculo do DSR
  '* 
  '* #    Exemplo: 
  '* ---------------------------------------------------- 
  '* HoraExtra1#HoraExtra2#HoraExtra3
  '*/
  Public Overridable Property s_HoraExtraDSR_PD() As String
      Get
          If Me.IsColumnNull("HoraExtraDSR_PD") Then
              Return String.Empty
          End If
          ' The column holds the whole list as one string, such as
          ' HoraExtra1#HoraExtra2#HoraExtra3. Nothing here splits the list on '#' or checks its
          ' entries.
          Return Me.GetStringAsString(Me.GetField(fields.HoraExtraDSR_PD, "HoraExtraDSR_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("HoraExtraDSR_PD")
              Exit Property
          End If
          ' A list with a single entry and no '#' is stored just like a longer one, because the
          ' setter does not look at the separator.
          Me.HoraExtraDSR_PD = Me.SetStringAsString(Value)
      End Set
  End Property


  '/**
  '* Define qual é o valor em porcentagem do Valor do 
  '* Descanso Semanal Remunerado - PorcentoDSR
  '*/
  Public Overridable Property s_PorcDSR_PD() As String
      Get
          If Me.IsColumnNull("PorcDSR_PD") Then
              Return String.Empty
          End If
          ' Stored as a Double. Whatever number SetDoubleAsString parses from the text is stored
          ' as given, with no range check in this property.
          Return Me.GetDoubleAsString(Me.GetField(fields.PorcDSR_PD, "PorcDSR_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("PorcDSR_PD")
              Exit Property
          End If
          Me.PorcDSR_PD = Me.SetDoubleAsString(Value)
      End Set
  End Property


  '/**
  '* RAIS 
  '*/
  Public Overridable Property s_RAIS_PD() As String
      Get
          If Me.IsColumnNull("RAIS_PD") Then
              Return String.Empty
          End If
          ' A null RAIS_PD column reads as "", not as the text of any Byte value, so callers can
          ' tell "not set" apart from every stored number.
          Return Me.GetByteAsString(Me.GetField(fields.RAIS_PD, "RAIS_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("RAIS_PD")
              Exit Property
          End If
          Me.RAIS_PD = Me.SetByteAsString(Value)
      End Set
  End Property


  '/**
  '* Categ DIRF 
  '*/
  Public Overridable Property s_CategDirf_PD() As String
      Get
          If Me.IsColumnNull("CategDirf_PD") Then
              Return String.Empty
          End If
          Return Me.GetByteAsString(Me.GetField(fields.CategDirf_PD, "CategDirf_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("CategDirf_PD")
              Exit Property
          End If
          Me.CategDirf_PD = Me.SetByteAsString(Value)
      End Set
  End Property


  '/**
  '* Representa a composição na Rescisão 
  '*/
  Public Overridable Property s_Rescisao_PD() As String
      Get
          If Me.IsColumnNull("Rescisao_PD") Then
              Return String.Empty
          End If
          Return Me.GetByteAsString(Me.GetField(fields.Rescisao_PD, "Rescisao_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("Rescisao_PD")
              Exit Property
          End If
          Me.Rescisao_PD = Me.SetByteAsString(Value)
      End Set
  End Property


  '/**
  '* Define qual é a situação da rubrica para a composição do 
  '* Imposto de Renda Retido na Fonte
  '*/
  Public Overridable Property s_Irrf_PD() As String
      Get
          If Me.IsColumnNull("Irrf_PD") Then
              Return String.Empty
          End If
          ' Irrf_PD, Inss_PD and Fgts_PD are text columns, unlike the Byte columns near them, so
          ' their wrappers use the String helpers.
          Return Me.GetStringAsString(Me.GetField(fields.Irrf_PD, "Irrf_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("Irrf_PD")
              Exit Property
          End If
          Me.Irrf_PD = Me.SetStringAsString(Value)
      End Set
  End Property


  '/**
  '* Define qual é a situação da rubrica para a composição do 
  '* Instituto Nacional do Seguro Soial - INSS.
  '*/
  Public Overridable Property s_Inss_PD() As String
      Get
          If Me.IsColumnNull("Inss_PD") Then
              Return String.Empty
          End If
          Return Me.GetStringAsString(Me.GetField(fields.Inss_PD, "Inss_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("Inss_PD")
              Exit Property
          End If
          ' The value goes through SetStringAsString before it reaches Inss_PD, with the same
          ' empty-to-null rule as the other s_ setters.
          Me.Inss_PD = Me.SetStringAsString(Value)
      End Set
  End Property


  '/**
  '* Define qual é a situação da rubrica para a composição do 
  '* Fundo de Garantia por Tempo de Serviço - FGTS
  '*/
  Public Overridable Property s_Fgts_PD() As String
      Get
          If Me.IsColumnNull("Fgts_PD") Then
              Return String.Empty
          End If
          Return Me.GetStringAsString(Me.GetField(fields.Fgts_PD, "Fgts_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("Fgts_PD")
              Exit Property
          End If
          Me.Fgts_PD = Me.SetStringAsString(Value)
      End Set
  End Property


  '/**
  '* Define se a rubrica para a composição do Décimo Terceiro
  '*/
  Public Overridable Property s_DecTerceiro_PD() As String
      Get
          If Me.IsColumnNull("DecTerceiro_PD") Then
              Return String.Empty
          End If
          ' DecTerceiro_PD is a Byte column, so the text shown here is the converted number and
          ' not a stored word.
          Return Me.GetByteAsString(Me.GetField(fields.DecTerceiro_PD, "DecTerceiro_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("DecTerceiro_PD")
              Exit Property
          End If
          Me.DecTerceiro_PD = Me.SetByteAsString(Value)
      End Set
  End Property


  '/**
  '* Define se a rubrica é para a composição das Férias
  '*/
  Public Overridable Property s_Ferias_PD() As String
      Get
          If Me.IsColumnNull("Ferias_PD") Then
              Return String.Empty
          End If
          Return Me.GetByteAsString(Me.GetField(fields.Ferias_PD, "Ferias_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("Ferias_PD")
              Exit Property
          End If
          Me.Ferias_PD = Me.SetByteAsString(Value)
      End Set
  End Property


  '/**
  '* Pensão alimentícia
  '*/
  Public Overridable Property s_PensaoAl_PD() As String
      Get
          If Me.IsColumnNull("PensaoAl_PD") Then
              Return String.Empty
          End If
          ' The wrapper checks IsColumnNull with the literal "PensaoAl_PD" and GetField with the
          ' fields entry, so both names must stay in step if the column is renamed.
          Return Me.GetByteAsString(Me.GetField(fields.PensaoAl_PD, "PensaoAl_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("PensaoAl_PD")
              Exit Property
          End If
          Me.PensaoAl_PD = Me.SetByteAsString(Value)
      End Set
  End Property


  '/**
  '* Contribuição sindical
  '*/
  Public Overridable Property s_ContSindical_PD() As String
      Get
          If Me.IsColumnNull("ContSindical_PD") Then
              Return String.Empty
          End If
          Return Me.GetByteAsString(Me.GetField(fields.ContSindical_PD, "ContSindical_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("ContSindical_PD")
              Exit Property
          End If
          Me.ContSindical_PD = Me.SetByteAsString(Value)
      End Set
  End Property


  '/**
  '* Base adiantanmento quinzenal
  '*/
  Public Overridable Property s_BaseAdtoQuinz_PD() As String
      Get
          If Me.IsColumnNull("BaseAdtoQuinz_PD") Then
              Return String.Empty
          End If
          ' Same Byte null mapping: a null column reads as "", and empty input nulls
          ' BaseAdtoQuinz_PD without calling its typed setter.
          Return Me.GetByteAsString(Me.GetField(fields.BaseAdtoQuinz_PD, "BaseAdtoQuinz_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("BaseAdtoQuinz_PD")
              Exit Property
          End If
          Me.BaseAdtoQuinz_PD = Me.SetByteAsString(Value)
      End Set
  End Property


  '/**
  '* Atualização inativos
  '*/
  Public Overridable Property s_AtInat_PD() As String
      Get
          If Me.IsColumnNull("AtInat_PD") Then
              Return String.Empty
          End If
          Return Me.GetByteAsString(Me.GetField(fields.AtInat_PD, "AtInat_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("AtInat_PD")
              Exit Property
          End If
          Me.AtInat_PD = Me.SetByteAsString(Value)
      End Set
  End Property


  '/**
  '* Cálculo irrf por verba 
  '*/
  Public Overridable Property s_VerbaIrrf_PD() As String
      Get
          If Me.IsColumnNull("VerbaIrrf_PD") Then
              Return String.Empty
          End If
          ' VerbaIrrf_PD, VerbaDec_PD and VerbaInss_PD each map a separate Byte column, and a
          ' write to one leaves the others unchanged.
          Return Me.GetByteAsString(Me.GetField(fields.VerbaIrrf_PD, "VerbaIrrf_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("VerbaIrrf_PD")
              Exit Property
          End If
          Me.VerbaIrrf_PD = Me.SetByteAsString(Value)
      End Set
  End Property


  '/**
  '* Cálculo décimo terceiro por verba 
  '*/
  Public Overridable Property s_VerbaDec_PD() As String
      Get
          If Me.IsColumnNull("VerbaDec_PD") Then
              Return String.Empty
          End If
          Return Me.GetByteAsString(Me.GetField(fields.VerbaDec_PD, "VerbaDec_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("VerbaDec_PD")
              Exit Property
          End If
          Me.VerbaDec_PD = Me.SetByteAsString(Value)
      End Set
  End Property


  '/**
  '* Cálculo do instituto por verba
  '*/
  Public Overridable Property s_VerbaInss_PD() As String
      Get
          If Me.IsColumnNull("VerbaInss_PD") Then
              Return String.Empty
          End If
          Return Me.GetByteAsString(Me.GetField(fields.VerbaInss_PD, "VerbaInss_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("VerbaInss_PD")
              Exit Property
          End If
          Me.VerbaInss_PD = Me.SetByteAsString(Value)
      End Set
  End Property


  '/**
  '* Rubrica Fixo 
  '*/
  Public Overridable Property s_Fixo_PD() As String
      Get
          If Me.IsColumnNull("Fixo_PD") Then
              Return String.Empty
          End If
          ' Fixo_PD is read and written as a Byte; this file gives no meaning to any of its
          ' values.
          Return Me.GetByteAsString(Me.GetField(fields.Fixo_PD, "Fixo_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("Fixo_PD")
              Exit Property
          End If
          Me.Fixo_PD = Me.SetByteAsString(Value)
      End Set
  End Property


  '/**
  '* Valor Limite
  '*/
  Public Overridable Property s_ValorLimite_PD() As String
      Get
          If Me.IsColumnNull("ValorLimite_PD") Then
              Return String.Empty
          End If
          ' The Double limit is read as text through GetDoubleAsString, and a null reads as ""
          ' rather than as zero, so a missing limit can be told apart from a limit of 0.
          Return Me.GetDoubleAsString(Me.GetField(fields.ValorLimite_PD, "ValorLimite_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("ValorLimite_PD")
              Exit Property
          End If
          ' Only text other than "" or Nothing reaches SetDoubleAsString, so the converter never
          ' receives the empty string.
          Me.ValorLimite_PD = Me.SetDoubleAsString(Value)
      End Set
  End Property


  '/**
  '* ValorExterno
  '*/
  Public Overridable Property s_ValorExterno_PD() As String
      Get
          If Me.IsColumnNull("ValorExterno_PD") Then
              Return String.Empty
          End If
          ' Same Double pattern as ValorLimite_PD: a null reads as "", and any other value is
          ' formatted by GetDoubleAsString.
          Return Me.GetDoubleAsString(Me.GetField(fields.ValorExterno_PD, "ValorExterno_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("ValorExterno_PD")
              Exit Property
          End If
          Me.ValorExterno_PD = Me.SetDoubleAsString(Value)
      End Set
  End Property


  '/**
  '* Instituto
  '*/
  Public Overridable Property s_Instituto_PD() As String
      Get
          If Me.IsColumnNull("Instituto_PD") Then
              Return String.Empty
          End If
          ' A Byte column. Writing "" sets Instituto_PD to null rather than to 0.
          Return Me.GetByteAsString(Me.GetField(fields.Instituto_PD, "Instituto_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("Instituto_PD")
              Exit Property
          End If
          Me.Instituto_PD = Me.SetByteAsString(Value)
      End Set
  End Property


  '/**
  '* Usuário que cadastrou a rubrica
  '*/
  Public Overridable Property s_UsrCad_PD() As String
      Get
          If Me.IsColumnNull("UsrCad_PD") Then
              Return String.Empty
          End If
          ' A text column. A null or empty user reads as "" after going through the same
          ' IsColumnNull check.
          Return Me.GetStringAsString(Me.GetField(fields.UsrCad_PD, "UsrCad_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("UsrCad_PD")
              Exit Property
          End If
          Me.UsrCad_PD = Me.SetStringAsString(Value)
      End Set
  End Property


  '/**
  '* Data da criação da rubrica
  '*/
  Public Overridable Property s_DataCad_PD() As String
      Get
          If Me.IsColumnNull("DataCad_PD") Then
              Return String.Empty
          End If
          ' Unlike the typed DateTime columns above, this wrapper can show a missing date: a null
          ' DataCad_PD reads as "" instead of a DateTime value.
          Return Me.GetDateTimeAsString(Me.GetField(fields.DataCad_PD, "DataCad_PD"))
      End Get
      Set(ByVal Value As String)
          If String.Empty = Value Then
              Me.SetColumnNull("DataCad_PD")
              Exit Property
          End If
          ' SetDateTimeAsString parses the text into a date before DataCad_PD is assigned. Any
          ' text other than "" or Nothing, including spaces, is handed to that parser.
          Me.DataCad_PD = Me.SetDateTimeAsString(Value)
      End Set
  End Property

#End Region

End Class
