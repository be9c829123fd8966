Option Strict Off
Option Explicit On

Partial Public MustInherit Class _InsumosGeral
	Inherits Talledex.UAU.DAL.SqlClientEntity


#Region "Class Member Declarations"
#End Region

       '''<summary>
       '''Codigo da Conta do Plano de Contas Gerencial (Insumosgeral.CapTransacaoFin_ins)
       '''</summary>
       '''<remarks>
       ''' No Primary Key for column CapTransacaoFin_ins<para></para>
       '''Data Type: nvarchar<para></para>
       '''Size: 17<para></para>
       '''Is Primary Key: NO<para></para>
       '''Is Foreign Key: NO<para></para>
       '''Is Nullable: YES<para></para>
       '''Is Unique: NO<para></para>
       '''</remarks>
       Public Overridable Property CapTransacaoFin_ins() As String
           Get
               ' This typed accessor has no null branch of its own. Whatever GetString returns
               ' for a null column reaches the caller unchanged, unlike the s_ properties, which
               ' return "".
               Return GetString(GetField(fields.CapTransacaoFin_ins, "CapTransacaoFin_ins"))
           End Get
           Set(ByVal value As String)
               ' The value is passed on as given. An empty string is not turned into a null here;
               ' only the s_ setters do that.
               SetString(GetField(fields.CapTransacaoFin_ins, "CapTransacaoFin_ins"), value)
           End Set
       End Property
       '''<summary>
       '''Codigo da Categoria MovFin (Insumosgeral.CategMovFin_ins)
       '''</summary>
       '''<remarks>
       ''' No Primary Key for column CategMovFin_ins<para></para>
       '''Data Type: nvarchar<para></para>
       '''Size: 2<para></para>
       '''Is Primary Key: NO<para></para>
       '''Is Foreign Key: NO<para></para>
       '''Is Nullable: YES<para></para>
       '''Is Unique: NO<para></para>
       '''</remarks>
       Public Overridable Property CategMovFin_ins() As String
           Get
               Return GetString(GetField(fields.CategMovFin_ins, "CategMovFin_ins"))
           End Get
           Set(ByVal value As String)
               SetString(GetField(fields.CategMovFin_ins, "CategMovFin_ins"), value)
           End Set
       End Property
       '''<summary>
       '''Percentual De Tolerancia da Qtde de Entrega (Insumosgeral.PorcTolEntrega_ins)
       '''</summary>
       '''<remarks>
       ''' No Primary Key for column PorcTolEntrega_ins<para></para>
       '''Data Type: float<para></para>
       '''Size: 8<para></para>
       '''Is Primary Key: NO<para></para>
       '''Is Foreign Key: NO<para></para>
       '''Is Nullable: NO<para></para>
       '''Is Unique: NO<para></para>
       '''</remarks>
       Public Overridable Property PorcTolEntrega_ins() As Double
           Get
               ' The column is declared not nullable, so this Double accessor has no null check
               ' and no empty-string rule.
               Return GetDouble(GetField(fields.PorcTolEntrega_ins, "PorcTolEntrega_ins"))
           End Get
           Set(ByVal value As Double)
               SetDouble(GetField(fields.PorcTolEntrega_ins, "PorcTolEntrega_ins"), value)
           End Set
       End Property


       '''<remarks>
       ''' No Primary Key for column PorcTotPrecoUnit_ins<para></para>
       '''Data Type: float<para></para>
       '''Size: 8<para></para>
       '''Is Primary Key: NO<para></para>
       '''Is Foreign Key: NO<para></para>
       '''Is Nullable: NO<para></para>
       '''Is Unique: NO<para></para>
       '''</remarks>
       Public Overridable Property PorcTotPrecoUnit_ins() As Double
           Get
               ' Same non-null Double handling as PorcTolEntrega_ins. A null or empty value is
               ' never mapped here.
               Return GetDouble(GetField(fields.PorcTotPrecoUnit_ins, "PorcTotPrecoUnit_ins"))
           End Get
           Set(ByVal value As Double)
               SetDouble(GetField(fields.PorcTotPrecoUnit_ins, "PorcTotPrecoUnit_ins"), value)
           End Set
       End Property

       '''<summary>
       '''Percentual De Reducao do Preco Unitario (Insumosgeral.PorcTotPrecoUnitReducao_ins)
       '''</summary>
       '''<remarks>
       ''' No Primary Key for column PorcTotPrecoUnitReducao_ins<para></para>
       '''Data Type: float<para></para>
       '''Size: 8<para></para>
       '''Is Primary Key: NO<para></para>
       '''Is Foreign Key: NO<para></para>
       '''Is Nullable: NO<para></para>
       '''Is Unique: NO<para></para>
       '''</remarks>
       Public Overridable Property PorcTotPrecoUnitReducao_ins() As Double
           Get
               ' Same non-null Double handling as the other percentage columns above.
               Return GetDouble(GetField(fields.PorcTotPrecoUnitReducao_ins, "PorcTotPrecoUnitReducao_ins"))
           End Get
           Set(ByVal value As Double)
               SetDouble(GetField(fields.PorcTotPrecoUnitReducao_ins, "PorcTotPrecoUnitReducao_ins"), value)
           End Set
       End Property

       ''' <summary>
       '''Codigo do Insumo (Insumosgeral.Cod_ins)
       '''</summary>
       ''' <remarks>PK for column Cod_ins</remarks>
       Public Overridable Property s_Cod_ins() As String
           Get
               ' The null check runs by column name before the typed read, so a null column comes
               ' back as an empty string and never reaches GetStringAsString. This literal and
               ' the one passed to GetField must name the same column, so a rename has to change
               ' both.
               If Me.IsColumnNull("Cod_ins") Then
                   Return String.Empty
               Else
                   Return GetStringAsString(GetField(fields.Cod_ins, "Cod_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               ' In Visual Basic, comparing a string with = treats Nothing as equal to
               ' String.Empty, so both Nothing and "" clear the column to null. A string of
               ' spaces is not empty and goes on to the typed conversion below.
               If Value = String.Empty Then
                   ' An empty string cannot be stored through this text form. Setting "" stores a
                   ' null, and reading it back gives "" again, so null and empty look the same to
                   ' callers. The key column Cod_ins follows this rule like every other column.
                   Me.SetColumnNull("Cod_ins")
               Else
                   ' Non-empty text is converted by SetStringAsString and then assigned to
                   ' Cod_ins, so the write goes through that member rather than directly to
                   ' GetField.
                   Cod_ins = SetStringAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Descricao do Insumo (Insumosgeral.Descr_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column Descr_ins</remarks>
       Public Overridable Property s_Descr_ins() As String
           Get
               If Me.IsColumnNull("Descr_ins") Then
                   Return String.Empty
               Else
                   Return GetStringAsString(GetField(fields.Descr_ins, "Descr_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("Descr_ins")
               Else
                   Descr_ins = SetStringAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Unidade de Medida (Insumosgeral.Unid_Ins)
       '''</summary>
       ''' <remarks>No Primary Key for column Unid_Ins</remarks>
       Public Overridable Property s_Unid_ins() As String
           Get
               If Me.IsColumnNull("Unid_ins") Then
                   Return String.Empty
               Else
                   Return GetStringAsString(GetField(fields.Unid_ins, "Unid_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("Unid_ins")
               Else
                   Unid_ins = SetStringAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Indica se o Insumo esta conferido (Insumosgeral.Conf_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column Conf_ins</remarks>
       Public Overridable Property s_Conf_ins() As String
           Get
               If Me.IsColumnNull("Conf_ins") Then
                   Return String.Empty
               Else
                   ' Conf_ins is held as a Byte, so its text is the numeric value read through
                   ' GetByteAsString.
                   Return GetByteAsString(GetField(fields.Conf_ins, "Conf_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("Conf_ins")
               Else
                   ' Text must fit a Byte, 0 to 255. For example, "-1" and "256" fall outside
                   ' that range.
                   Conf_ins = SetByteAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       ''' Gives text access to QuemCad_ins, a String column. A null reads as "", and Nothing or ""
       ''' writes a null.
       ''' </summary>
       Public Overridable Property s_QuemCad_ins() As String
           Get
               If Me.IsColumnNull("QuemCad_ins") Then
                   Return String.Empty
               Else
                   ' Reached only when the column holds a value.
                   Return GetStringAsString(GetField(fields.QuemCad_ins, "QuemCad_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("QuemCad_ins")
               Else
                   QuemCad_ins = SetStringAsString(Value)
               End If
           End Set
       End Property


       ''' <summary>
       '''Indica se o Insumo esta inativo (insumosgeral.atinat_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column AtInat_ins</remarks>
       Public Overridable Property s_AtInat_ins() As String
           Get
               If Me.IsColumnNull("AtInat_ins") Then
                   Return String.Empty
               Else
                   ' AtInat_ins is a Byte column. A null reads as "" rather than "0", so an unset
                   ' state stays distinct from zero.
                   Return GetByteAsString(GetField(fields.AtInat_ins, "AtInat_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("AtInat_ins")
               Else
                   ' Text must fit a Byte, 0 to 255.
                   AtInat_ins = SetByteAsString(Value)
               End If
           End Set
       End Property

       ''' <summary>
       '''Tipo de Vencimento (Insumosgeral.Tvenc_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column Tvenc_ins</remarks>
       Public Overridable Property s_Tvenc_ins() As String
           Get
               If Me.IsColumnNull("Tvenc_ins") Then
                   Return String.Empty
               Else
                   Return GetStringAsString(GetField(fields.Tvenc_ins, "Tvenc_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("Tvenc_ins")
               Else
                   Tvenc_ins = SetStringAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Numero de compras (Insumosgeral.Compra_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column Compra_ins</remarks>
       Public Overridable Property s_Compra_ins() As String
           Get
               If Me.IsColumnNull("Compra_ins") Then
                   Return String.Empty
               Else
                   ' Compra_ins is a Short. A null reads as "", not "0", so callers can tell a
                   ' missing count from a count of zero.
                   Return GetShortAsString(GetField(fields.Compra_ins, "Compra_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("Compra_ins")
               Else
                   ' Text must fit a Short, -32768 to 32767. For example, "40000" is outside that
                   ' range and cannot be held by the column.
                   Compra_ins = SetShortAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Numero de dias de antecipacao (Insumosgeral.Antec_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column Antec_ins</remarks>
       Public Overridable Property s_Antec_ins() As String
           Get
               If Me.IsColumnNull("Antec_ins") Then
                   Return String.Empty
               Else
                   ' Antec_ins is a Short. A null reads as "", so a missing day count is not
                   ' shown as 0.
                   Return GetShortAsString(GetField(fields.Antec_ins, "Antec_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("Antec_ins")
               Else
                   ' Text must fit a Short, -32768 to 32767.
                   Antec_ins = SetShortAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Numero de dias de utilizacao (Insumosgeral.Util_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column Util_ins</remarks>
       Public Overridable Property s_Util_ins() As String
           Get
               If Me.IsColumnNull("Util_ins") Then
                   Return String.Empty
               Else
                   ' Util_ins is a Short, with the same null-to-empty rule as Antec_ins.
                   Return GetShortAsString(GetField(fields.Util_ins, "Util_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("Util_ins")
               Else
                   ' Text must fit a Short, -32768 to 32767.
                   Util_ins = SetShortAsString(Value)
               End If
           End Set
       End Property
       ''' <remarks>No Primary Key for column Est_ins</remarks>
       Public Overridable Property s_Est_ins() As String
           Get
               If Me.IsColumnNull("Est_ins") Then
                   Return String.Empty
               Else
                   ' Est_ins is read as a Byte through GetByteAsString.
                   Return GetByteAsString(GetField(fields.Est_ins, "Est_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("Est_ins")
               Else
                   ' Text must fit a Byte, 0 to 255.
                   Est_ins = SetByteAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Tipo de Pagamento (Insumosgeral.TPagto_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column TPagto_ins</remarks>
       Public Overridable Property s_TPagto_ins() As String
           Get
               If Me.IsColumnNull("TPagto_ins") Then
                   Return String.Empty
               Else
                   ' TPagto_ins is a Byte column, read as a number.
                   Return GetByteAsString(GetField(fields.TPagto_ins, "TPagto_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("TPagto_ins")
               Else
                   ' Text must fit a Byte, 0 to 255.
                   TPagto_ins = SetByteAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Categoria do Insumo (Insumosgeral.Categ_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column Categ_ins</remarks>
       Public Overridable Property s_Categ_ins() As String
           Get
               If Me.IsColumnNull("Categ_ins") Then
                   Return String.Empty
               Else
                   Return GetStringAsString(GetField(fields.Categ_ins, "Categ_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("Categ_ins")
               Else
                   Categ_ins = SetStringAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Indica se usa G1 ou G2 (Insumosgeral.G1G2_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column G1G2_ins</remarks>
       Public Overridable Property s_G1G2_ins() As String
           Get
               If Me.IsColumnNull("G1G2_ins") Then
                   Return String.Empty
               Else
                   ' G1G2_ins is held as a Byte, so its text is a number from 0 to 255.
                   Return GetByteAsString(GetField(fields.G1G2_ins, "G1G2_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("G1G2_ins")
               Else
                   G1G2_ins = SetByteAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Indica o grupo de insumos (Insumosgeral.Cap_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column Cap_ins</remarks>
       Public Overridable Property s_Cap_ins() As String
           Get
               If Me.IsColumnNull("Cap_ins") Then
                   Return String.Empty
               Else
                   Return GetStringAsString(GetField(fields.Cap_ins, "Cap_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("Cap_ins")
               Else
                   Cap_ins = SetStringAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Indica se usa CEMAO (Insumosgeral.Mao_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column Mao_ins</remarks>
       Public Overridable Property s_Mao_ins() As String
           Get
               If Me.IsColumnNull("Mao_ins") Then
                   Return String.Empty
               Else
                   ' Mao_ins is a Byte column, with the same null-to-empty rule.
                   Return GetByteAsString(GetField(fields.Mao_ins, "Mao_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("Mao_ins")
               Else
                   Mao_ins = SetByteAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Indica se usa ENCARGO (Insumosgeral.Encargo_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column Encargo_ins</remarks>
       Public Overridable Property s_Encargo_ins() As String
           Get
               If Me.IsColumnNull("Encargo_ins") Then
                   Return String.Empty
               Else
                   ' Encargo_ins is a Byte column, with the same null-to-empty rule.
                   Return GetByteAsString(GetField(fields.Encargo_ins, "Encargo_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("Encargo_ins")
               Else
                   Encargo_ins = SetByteAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Indica se usa TCOMPRA (Insumosgeral.Tcompra_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column Tcompra_ins</remarks>
       Public Overridable Property s_Tcompra_ins() As String
           Get
               If Me.IsColumnNull("Tcompra_ins") Then
                   Return String.Empty
               Else
                   ' Tcompra_ins is read as a String, unlike the Byte columns Mao_ins and
                   ' Encargo_ins above.
                   Return GetStringAsString(GetField(fields.Tcompra_ins, "Tcompra_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("Tcompra_ins")
               Else
                   Tcompra_ins = SetStringAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Indica se usa N de vencimento (Insumosgeral.NTvenc_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column NTvenc_ins</remarks>
       Public Overridable Property s_NTVenc_ins() As String
           Get
               If Me.IsColumnNull("NTVenc_ins") Then
                   Return String.Empty
               Else
                   ' NTVenc_ins is a Short, and its null check and GetField both use the literal
                   ' "NTVenc_ins".
                   Return GetShortAsString(GetField(fields.NTVenc_ins, "NTVenc_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("NTVenc_ins")
               Else
                   ' Text must fit a Short, -32768 to 32767.
                   NTVenc_ins = SetShortAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Indicador do tipo de ins (Insumosgeral.Tipo_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column Tipo_ins</remarks>
       Public Overridable Property s_Tipo_ins() As String
           Get
               If Me.IsColumnNull("Tipo_ins") Then
                   Return String.Empty
               Else
                   ' Tipo_ins is a Byte column, read as a number.
                   Return GetByteAsString(GetField(fields.Tipo_ins, "Tipo_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("Tipo_ins")
               Else
                   Tipo_ins = SetByteAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''quantidade por compra (Insumosgeral.NCompra_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column NCompra_ins</remarks>
       Public Overridable Property s_NCompra_ins() As String
           Get
               If Me.IsColumnNull("NCompra_ins") Then
                   Return String.Empty
               Else
                   ' NCompra_ins is a Short. A null reads as "", so a missing quantity stays
                   ' distinct from zero.
                   Return GetShortAsString(GetField(fields.NCompra_ins, "NCompra_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("NCompra_ins")
               Else
                   ' Text must fit a Short, -32768 to 32767.
                   NCompra_ins = SetShortAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Determina a data do vencimento (Insumosgeral.DtVenc_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column DtVenc_ins</remarks>
       Public Overridable Property s_DtVenc_ins() As String
           Get
               If Me.IsColumnNull("DtVenc_ins") Then
                   Return String.Empty
               Else
                   ' DtVenc_ins is read as a Byte, not a DateTime, despite its name. Its text
                   ' form is a number from 0 to 255.
                   Return GetByteAsString(GetField(fields.DtVenc_ins, "DtVenc_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("DtVenc_ins")
               Else
                   ' Text must name a value that fits a Byte, 0 to 255. A date string is not a
                   ' valid value for this column.
                   DtVenc_ins = SetByteAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Data de Cadastro do Insumo (Insumosgeral.DataCad_Ins)
       '''</summary>
       ''' <remarks>No Primary Key for column DataCad_ins</remarks>
       Public Overridable Property s_DataCad_ins() As String
           Get
               If Me.IsColumnNull("DataCad_ins") Then
                   Return String.Empty
               Else
                   ' DataCad_ins is a DateTime. Its text form is whatever GetDateTimeAsString
                   ' produces.
                   Return GetDateTimeAsString(GetField(fields.DataCad_ins, "DataCad_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("DataCad_ins")
               Else
                   ' Text written here must be in a form SetDateTimeAsString accepts. Writing
                   ' back text that came from the getter keeps both sides on the same conversion
                   ' pair.
                   DataCad_ins = SetDateTimeAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Data de Alteracao (Insumosgeral.DataAlt_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column DataAlt_ins</remarks>
       Public Overridable Property s_DataAlt_ins() As String
           Get
               If Me.IsColumnNull("DataAlt_ins") Then
                   Return String.Empty
               Else
                   ' DataAlt_ins is a DateTime, with the same conversion pair as DataCad_ins.
                   Return GetDateTimeAsString(GetField(fields.DataAlt_ins, "DataAlt_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("DataAlt_ins")
               Else
                   ' Nothing or "" clears the date to null. Any other text must be in a form
                   ' SetDateTimeAsString accepts.
                   DataAlt_ins = SetDateTimeAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Quem Alterou (Insumosgeral.UsrAlt_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column UsrAlt_ins</remarks>
       Public Overridable Property s_UsrAlt_ins() As String
           Get
               If Me.IsColumnNull("UsrAlt_ins") Then
                   Return String.Empty
               Else
                   Return GetStringAsString(GetField(fields.UsrAlt_ins, "UsrAlt_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("UsrAlt_ins")
               Else
                   UsrAlt_ins = SetStringAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Determina se o insumo possui anexos (Insumosgeral.Anexos_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column Anexos_ins</remarks>
       Public Overridable Property s_Anexos_ins() As String
           Get
               If Me.IsColumnNull("Anexos_ins") Then
                   Return String.Empty
               Else
                   ' Anexos_ins is a Byte column, read as a number.
                   Return GetByteAsString(GetField(fields.Anexos_ins, "Anexos_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("Anexos_ins")
               Else
                   Anexos_ins = SetByteAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Identificador do Tipo de Insumo (Insumosgeral.CodTipoNet_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column CodTipoNet_ins</remarks>
       Public Overridable Property s_CodTipoNet_ins() As String
           Get
               If Me.IsColumnNull("CodTipoNet_ins") Then
                   Return String.Empty
               Else
                   ' CodTipoNet_ins is an identifier held as a Double, so its text goes through
                   ' the same Double conversion as the price columns.
                   Return GetDoubleAsString(GetField(fields.CodTipoNet_ins, "CodTipoNet_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("CodTipoNet_ins")
               Else
                   ' Text must be accepted by SetDoubleAsString, even though the column holds an
                   ' identifier.
                   CodTipoNet_ins = SetDoubleAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Identificador do Codigo de depreciacao patrimonial (Insumosgeral.CodDeprec_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column CodDeprec_ins</remarks>
       Public Overridable Property s_CodDeprec_ins() As String
           Get
               If Me.IsColumnNull("CodDeprec_ins") Then
                   Return String.Empty
               Else
                   Return GetStringAsString(GetField(fields.CodDeprec_ins, "CodDeprec_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("CodDeprec_ins")
               Else
                   CodDeprec_ins = SetStringAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Identificador do Grupo do cadastro patrimonial (Insumosgeral.CodGrupo_Ins)
       '''</summary>
       ''' <remarks>No Primary Key for column CodGrupo_Ins</remarks>
       Public Overridable Property s_CodGrupo_Ins() As String
           Get
               If Me.IsColumnNull("CodGrupo_Ins") Then
                   Return String.Empty
               Else
                   Return GetStringAsString(GetField(fields.CodGrupo_Ins, "CodGrupo_Ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("CodGrupo_Ins")
               Else
                   CodGrupo_Ins = SetStringAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Indica se um Item e Patrimonio ou nao (Insumosgeral.Patrimonio_Ins)
       '''</summary>
       ''' <remarks>No Primary Key for column Patrimonio_Ins</remarks>
       Public Overridable Property s_Patrimonio_Ins() As String
           Get
               If Me.IsColumnNull("Patrimonio_Ins") Then
                   Return String.Empty
               Else
                   ' Patrimonio_Ins is a Byte column, read as a number.
                   Return GetByteAsString(GetField(fields.Patrimonio_Ins, "Patrimonio_Ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("Patrimonio_Ins")
               Else
                   Patrimonio_Ins = SetByteAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       ''' Gives text access to Preco_ins, a Double column. A null reads as "", so an unset price
       ''' is not shown as 0.
       ''' </summary>
       Public Overridable Property s_Preco_ins() As String
           Get
               If Me.IsColumnNull("Preco_ins") Then
                   Return String.Empty
               Else
                   Return GetDoubleAsString(GetField(fields.Preco_ins, "Preco_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("Preco_ins")
               Else
                   ' Non-empty text must be accepted by SetDoubleAsString. Nothing or "" stores a
                   ' null rather than zero.
                   Preco_ins = SetDoubleAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Data da Cotacao (Insumosgeral.DtCot_Ins)
       '''</summary>
       ''' <remarks>No Primary Key for column Dtcot_ins</remarks>
       Public Overridable Property s_Dtcot_ins() As String
           Get
               If Me.IsColumnNull("Dtcot_ins") Then
                   Return String.Empty
               Else
                   ' Dtcot_ins is a DateTime, converted to text by GetDateTimeAsString.
                   Return GetDateTimeAsString(GetField(fields.Dtcot_ins, "Dtcot_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("Dtcot_ins")
               Else
                   ' Text written here must be in a form SetDateTimeAsString accepts.
                   Dtcot_ins = SetDateTimeAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Identificador da Moeda (Insumosgeral.Moeda_Ins)
       '''</summary>
       ''' <remarks>No Primary Key for column Moeda_ins</remarks>
       Public Overridable Property s_Moeda_ins() As String
           Get
               If Me.IsColumnNull("Moeda_ins") Then
                   Return String.Empty
               Else
                   ' Moeda_ins is read as a String.
                   Return GetStringAsString(GetField(fields.Moeda_ins, "Moeda_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("Moeda_ins")
               Else
                   Moeda_ins = SetStringAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''preço de importação do produto (InsumosGeral.PrecoImProd_ins)
       '''</summary>
       ''' <remarks>No Primary Key for column PrecoImProd_ins</remarks>
       Public Overridable Property s_PrecoImProd_ins() As String
           Get
               If Me.IsColumnNull("PrecoImProd_ins") Then
                   Return String.Empty
               Else
                   ' PrecoImProd_ins is a Double. A null reads as "", not "0".
                   Return GetDoubleAsString(GetField(fields.PrecoImProd_ins, "PrecoImProd_ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("PrecoImProd_ins")
               Else
                   PrecoImProd_ins = SetDoubleAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Preço do serviço do produto (InsumosGeral.PorServ_Ins)
       '''</summary>
       ''' <remarks>No Primary Key for column PorServ_Ins</remarks>
       Public Overridable Property s_PorServ_Ins() As String
           Get
               If Me.IsColumnNull("PorServ_Ins") Then
                   Return String.Empty
               Else
                   ' PorServ_Ins is a Double, with the same null-to-empty rule as the other
                   ' prices.
                   Return GetDoubleAsString(GetField(fields.PorServ_Ins, "PorServ_Ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("PorServ_Ins")
               Else
                   PorServ_Ins = SetDoubleAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Categoria de Movimentacao Fisica (Insumosgeral.CapAplic_Ins)
       '''</summary>
       ''' <remarks>No Primary Key for column CapAplic_ins</remarks>
       Public Overridable Property s_CapAplic_Ins() As String
           Get
               If Me.IsColumnNull("CapAplic_Ins") Then
                   Return String.Empty
               Else
                   ' CapAplic_Ins is read as a String.
                   Return GetStringAsString(GetField(fields.CapAplic_Ins, "CapAplic_Ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("CapAplic_Ins")
               Else
                   CapAplic_Ins = SetStringAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Quantidade minima que um insumo deve ter em estoque (InsumosGeral.QtdeEstMin_Ins)
       '''</summary>
       ''' <remarks>No Primary Key for column QtdeEstMin_Ins</remarks>
       Public Overridable Property s_QtdeEstMin_Ins() As String
           Get
               If Me.IsColumnNull("QtdeEstMin_Ins") Then
                   Return String.Empty
               Else
                   ' The minimum and maximum stock columns are written independently, and each
                   ' can be null on its own.
                   Return GetDoubleAsString(GetField(fields.QtdeEstMin_Ins, "QtdeEstMin_Ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("QtdeEstMin_Ins")
               Else
                   ' Nothing or "" clears only the minimum. The maximum is left as it was.
                   QtdeEstMin_Ins = SetDoubleAsString(Value)
               End If
           End Set
       End Property
       ''' <summary>
       '''Quantidade estoque maximo (InsumosGeral.QtdeEstMax_Ins)
       '''</summary>
       ''' <remarks>No Primary Key for column QtdeEstMax_Ins</remarks>
       Public Overridable Property s_QtdeEstMax_Ins() As String
           Get
               If Me.IsColumnNull("QtdeEstMax_Ins") Then
                   Return String.Empty
               Else
                   ' Same Double handling as QtdeEstMin_Ins. A null reads as "", not "0".
                   Return GetDoubleAsString(GetField(fields.QtdeEstMax_Ins, "QtdeEstMax_Ins"))
               End If
           End Get
           Set(ByVal Value As String)
               If Value = String.Empty Then
                   Me.SetColumnNull("QtdeEstMax_Ins")
               Else
                   ' Nothing or "" clears only the maximum. The minimum is left as it was.
                   QtdeEstMax_Ins = SetDoubleAsString(Value)
               End If
           End Set
       End Property

   End Class
