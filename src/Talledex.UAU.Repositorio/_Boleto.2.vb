' Gives the _Boleto entity, built on SqlClientEntity, typed and text accessors over its row's
' columns. The three typed properties read and write directly through GetLong, GetString, SetLong
' and SetString, each finding its column with GetField from a fields member plus the literal
' column name. The s_ properties show each column as a string. Their getters check IsColumnNull
' first and return String.Empty for null, or else format the value with a Get...AsString helper of
' the column's type. Their setters send empty input to SetColumnNull, or else parse it with the
' matching Set...AsString helper and assign the result to the typed property of the same name. The
' class holds no fields of its own, so every value lives wherever the base class methods keep it.
Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _Boleto
    Inherits SqlClientEntity


#Region " Private Fields "

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' This typed accessor does no null check, unlike the s_ text properties. What a null
    ''' column yields here depends on GetLong alone.
    ''' </summary>
    Public Overridable Property IdUnicoIntermediario_bol() As Long
        Get
            ' Both the fields member and the literal name go to GetField, so the two must keep
            ' naming the same column or the read and the write could reach different places.
            Return Me.GetLong(Me.GetField(fields.IdUnicoIntermediario_bol, "IdUnicoIntermediario_bol"))
        End Get
        Set(value As Long)
            ' The value is stored as given, with no range check and no way to write null, because
            ' a Long has no null value.
            Me.SetLong(Me.GetField(fields.IdUnicoIntermediario_bol, "IdUnicoIntermediario_bol"), value)
        End Set
    End Property

    ''' <summary>
    ''' Text goes straight to SetString. An empty string is written as given; the s_ setters
    ''' would turn it into a null column instead.
    ''' </summary>
    Public Overridable Property CodigoDeBarras_Bol() As String
        Get
            ' Unlike the s_ getters, there is no IsColumnNull test first, so what a null column
            ' returns here is decided by GetString.
            Return Me.GetString(Me.GetField(fields.CodigoDeBarras_Bol, "CodigoDeBarras_Bol"))
        End Get
        Set(value As String)
            ' Nothing is also handed to SetString unchanged, because this setter does not test its
            ' input in any way.
            Me.SetString(Me.GetField(fields.CodigoDeBarras_Bol, "CodigoDeBarras_Bol"), value)
        End Set
    End Property

    ''' <summary>
    ''' Like IdUnicoIntermediario_bol, there is no null guard here and no s_ text counterpart in
    ''' this class.
    ''' </summary>
    Public Overridable Property IdUnicoCancelamento_bol() As Long
        Get
            ' The getter and the setter build the same GetField call, so any change to the column
            ' key must be made in both.
            Return Me.GetLong(Me.GetField(fields.IdUnicoCancelamento_bol, "IdUnicoCancelamento_bol"))
        End Get
        Set(value As Long)
            ' Any Long passes through, zero included, so this setter cannot tell an unset id from
            ' a stored zero.
            Me.SetLong(Me.GetField(fields.IdUnicoCancelamento_bol, "IdUnicoCancelamento_bol"), value)
        End Set
    End Property

    ''' <summary>
    ''' This is a text view of a Long column. Null reads back as the empty string, and writing
    ''' the empty string clears the column, so null and "" are one state here.
    ''' </summary>
    Public Overridable Property s_SeuNum_Bol() As String
        Get
            ' The null check runs before GetField and the conversion, so no typed read is ever
            ' tried on a null column. The column name appears three times in each s_ property,
            ' and a rename must change all three.
            If (Me.IsColumnNull("SeuNum_Bol")) Then
                ' The getter returns String.Empty, not Nothing, so callers can use the result
                ' without a null test.
                Return String.Empty
            End If
            ' This line runs only for a non-null column, and GetLongAsString turns the stored Long
            ' into its text form.
            Return Me.GetLongAsString(Me.GetField(fields.SeuNum_Bol, "SeuNum_Bol"))
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also clears the column. Text made only of spaces is not empty and is passed on
            ' to the conversion.
            If (String.Empty = Value) Then
                ' Clearing goes by column name and not through the typed property, so no numeric
                ' conversion runs on this path.
                Me.SetColumnNull("SeuNum_Bol")
            Else
                ' The write goes through the typed property, not straight to the column. Text
                ' input therefore passes through the same setter as typed input.
                Me.SeuNum_Bol = Me.SetLongAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a Short column, so only -32768 to 32767 fits. Text such as "40000" cannot be
    ''' held in the column's type.
    ''' </summary>
    Public Overridable Property s_Banco_Bol() As String
        Get
            If (Me.IsColumnNull("Banco_Bol")) Then
                Return String.Empty
            End If
            ' A null column never reaches this line, and GetShortAsString decides the text form of
            ' the stored Short.
            Return Me.GetShortAsString(Me.GetField(fields.Banco_Bol, "Banco_Bol"))
        End Get
        Set(ByVal Value As String)
            ' For example, "" or Nothing makes the column null, and s_Banco_Bol then reads back
            ' "". "1" is not empty, so it goes to SetShortAsString and on to Banco_Bol.
            If (String.Empty = Value) Then
                Me.SetColumnNull("Banco_Bol")
            Else
                Me.Banco_Bol = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A date column seen as text. Reading formats the date with GetDateTimeAsString and writing
    ''' parses it with SetDateTimeAsString, so a read-then-write round trip keeps the value only if
    ''' those two helpers agree on the text layout.
    ''' </summary>
    Public Overridable Property s_DataEmis_Bol() As String
        Get
            If (Me.IsColumnNull("DataEmis_Bol")) Then
                Return String.Empty
            End If
            ' The date is formatted only once the null test has passed, so a null date never
            ' reaches GetDateTimeAsString.
            Return Me.GetDateTimeAsString(Me.GetField(fields.DataEmis_Bol, "DataEmis_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("DataEmis_Bol")
            Else
                ' Whatever date text SetDateTimeAsString accepts is stored, and it lands in the
                ' typed DataEmis_Bol property rather than in the column directly.
                Me.DataEmis_Bol = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This date column follows the same text rules as s_DataEmis_Bol, and the two are read and
    ''' written independently.
    ''' </summary>
    Public Overridable Property s_DataGera_Bol() As String
        Get
            If (Me.IsColumnNull("DataGera_Bol")) Then
                Return String.Empty
            End If
            Return Me.GetDateTimeAsString(Me.GetField(fields.DataGera_Bol, "DataGera_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("DataGera_Bol")
            Else
                Me.DataGera_Bol = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An Integer column with the same range as s_ClienteVen_Bol. Text such as "3000000000" is
    ''' outside that range.
    ''' </summary>
    Public Overridable Property s_NumArq_Bol() As String
        Get
            If (Me.IsColumnNull("NumArq_Bol")) Then
                Return String.Empty
            End If
            ' A non-null value is formatted by GetIntegerAsString, and null is answered by the
            ' early return above.
            Return Me.GetIntegerAsString(Me.GetField(fields.NumArq_Bol, "NumArq_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("NumArq_Bol")
            Else
                Me.NumArq_Bol = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For text columns the empty string can never be stored. It is written as null and read
    ''' back as "".
    ''' </summary>
    Public Overridable Property s_LocalPgto_Bol() As String
        Get
            If (Me.IsColumnNull("LocalPgto_Bol")) Then
                Return String.Empty
            End If
            ' Even for a text column the value passes through GetStringAsString, which keeps every
            ' s_ getter on the same helper path whatever the column type.
            Return Me.GetStringAsString(Me.GetField(fields.LocalPgto_Bol, "LocalPgto_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("LocalPgto_Bol")
            Else
                ' Non-empty text still goes through SetStringAsString before it reaches the typed
                ' property, just as numeric text goes through its own parser.
                Me.LocalPgto_Bol = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A text column. Because "" always becomes null, a caller cannot tell a blank value from a
    ''' missing one by reading this property.
    ''' </summary>
    Public Overridable Property s_NumDoc_Bol() As String
        Get
            If (Me.IsColumnNull("NumDoc_Bol")) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.NumDoc_Bol, "NumDoc_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("NumDoc_Bol")
            Else
                Me.NumDoc_Bol = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A text column with the usual rule: "" or Nothing clears it, and any other string is stored
    ''' through Aceite_Bol.
    ''' </summary>
    Public Overridable Property s_Aceite_Bol() As String
        Get
            If (Me.IsColumnNull("Aceite_Bol")) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.Aceite_Bol, "Aceite_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("Aceite_Bol")
            Else
                Me.Aceite_Bol = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A string made only of spaces, such as " ", is not equal to String.Empty, so a text column
    ''' like this one can hold spaces but never "".
    ''' </summary>
    Public Overridable Property s_Especie_Bol() As String
        Get
            If (Me.IsColumnNull("Especie_Bol")) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.Especie_Bol, "Especie_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("Especie_Bol")
            Else
                Me.Especie_Bol = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A text column, read and written through the same pair of string helpers as s_Especie_Bol.
    ''' </summary>
    Public Overridable Property s_Carteira_Bol() As String
        Get
            If (Me.IsColumnNull("Carteira_Bol")) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.Carteira_Bol, "Carteira_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("Carteira_Bol")
            Else
                Me.Carteira_Bol = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A text column. Clearing it goes through SetColumnNull, which bypasses EspecieDoc_Bol
    ''' entirely.
    ''' </summary>
    Public Overridable Property s_EspecieDoc_Bol() As String
        Get
            If (Me.IsColumnNull("EspecieDoc_Bol")) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.EspecieDoc_Bol, "EspecieDoc_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("EspecieDoc_Bol")
            Else
                Me.EspecieDoc_Bol = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A text column. A value written through the typed AgCodCed_Bol property skips the
    ''' empty-to-null rule that applies here.
    ''' </summary>
    Public Overridable Property s_AgCodCed_Bol() As String
        Get
            If (Me.IsColumnNull("AgCodCed_Bol")) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.AgCodCed_Bol, "AgCodCed_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("AgCodCed_Bol")
            Else
                Me.AgCodCed_Bol = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A text column. A stored null and a stored "" both read back here as "".
    ''' </summary>
    Public Overridable Property s_NossoNum_Bol() As String
        Get
            If (Me.IsColumnNull("NossoNum_Bol")) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.NossoNum_Bol, "NossoNum_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("NossoNum_Bol")
            Else
                Me.NossoNum_Bol = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The amount is held as a Double, a binary floating type. A value such as 0.1 has no exact
    ''' form, so compare amounts with a tolerance rather than with =.
    ''' </summary>
    Public Overridable Property s_ValDesconto_Bol() As String
        Get
            If (Me.IsColumnNull("ValDesconto_Bol")) Then
                Return String.Empty
            End If
            ' This runs only for a non-null amount, and GetDoubleAsString decides how digits and
            ' decimals appear in the text.
            Return Me.GetDoubleAsString(Me.GetField(fields.ValDesconto_Bol, "ValDesconto_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("ValDesconto_Bol")
            Else
                ' "0" is not empty, so it is stored as zero. Only "" or Nothing makes the column
                ' null, which keeps a zero amount and a missing amount distinct.
                Me.ValDesconto_Bol = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An amount column following the s_ValDesconto_Bol rules. Clearing it gives null, not zero.
    ''' </summary>
    Public Overridable Property s_ValDeducao_Bol() As String
        Get
            If (Me.IsColumnNull("ValDeducao_Bol")) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.ValDeducao_Bol, "ValDeducao_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("ValDeducao_Bol")
            Else
                Me.ValDeducao_Bol = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An amount column. Text is turned into a Double by SetDoubleAsString before ValMoraMulta_Bol
    ''' receives it.
    ''' </summary>
    Public Overridable Property s_ValMoraMulta_Bol() As String
        Get
            If (Me.IsColumnNull("ValMoraMulta_Bol")) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.ValMoraMulta_Bol, "ValMoraMulta_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("ValMoraMulta_Bol")
            Else
                Me.ValMoraMulta_Bol = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An amount column with the same null and zero rules as the other Val...Bol properties.
    ''' </summary>
    Public Overridable Property s_ValAcrescimo_Bol() As String
        Get
            If (Me.IsColumnNull("ValAcrescimo_Bol")) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.ValAcrescimo_Bol, "ValAcrescimo_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("ValAcrescimo_Bol")
            Else
                Me.ValAcrescimo_Bol = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An amount column. Reading a null value gives "", so callers that need a number must handle
    ''' "" themselves.
    ''' </summary>
    Public Overridable Property s_ValCobrado_Bol() As String
        Get
            If (Me.IsColumnNull("ValCobrado_Bol")) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.ValCobrado_Bol, "ValCobrado_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("ValCobrado_Bol")
            Else
                Me.ValCobrado_Bol = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An amount column. Writing "" sets the column to null and does not write 0.
    ''' </summary>
    Public Overridable Property s_ValDoc_Bol() As String
        Get
            If (Me.IsColumnNull("ValDoc_Bol")) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.ValDoc_Bol, "ValDoc_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("ValDoc_Bol")
            Else
                Me.ValDoc_Bol = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A text column. Space-only text is stored as given, and only "" or Nothing clears it.
    ''' </summary>
    Public Overridable Property s_Instrucao_Bol() As String
        Get
            If (Me.IsColumnNull("Instrucao_Bol")) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.Instrucao_Bol, "Instrucao_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("Instrucao_Bol")
            Else
                Me.Instrucao_Bol = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A text column using the GetStringAsString and SetStringAsString pair.
    ''' </summary>
    Public Overridable Property s_CampoLivre_Bol() As String
        Get
            If (Me.IsColumnNull("CampoLivre_Bol")) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.CampoLivre_Bol, "CampoLivre_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("CampoLivre_Bol")
            Else
                Me.CampoLivre_Bol = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A date column. As with the other dates, it reads "" for null, and any non-empty text is
    ''' parsed by SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataCorrecao_Bol() As String
        Get
            If (Me.IsColumnNull("DataCorrecao_Bol")) Then
                Return String.Empty
            End If
            Return Me.GetDateTimeAsString(Me.GetField(fields.DataCorrecao_Bol, "DataCorrecao_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("DataCorrecao_Bol")
            Else
                Me.DataCorrecao_Bol = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A text column with the shared empty-to-null rule.
    ''' </summary>
    Public Overridable Property s_UsoBanco_Bol() As String
        Get
            If (Me.IsColumnNull("UsoBanco_Bol")) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.UsoBanco_Bol, "UsoBanco_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("UsoBanco_Bol")
            Else
                Me.UsoBanco_Bol = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is an Integer column, so only -2147483648 to 2147483647 fits.
    ''' </summary>
    Public Overridable Property s_ClienteVen_Bol() As String
        Get
            If (Me.IsColumnNull("ClienteVen_Bol")) Then
                Return String.Empty
            End If
            ' GetIntegerAsString is called only after the null check has passed. A null value
            ' returns "" early.
            Return Me.GetIntegerAsString(Me.GetField(fields.ClienteVen_Bol, "ClienteVen_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("ClienteVen_Bol")
            Else
                Me.ClienteVen_Bol = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column name ends in lowercase "_bol". Keep the same spelling in the null check, in
    ''' GetField and in SetColumnNull.
    ''' </summary>
    Public Overridable Property s_DataVenc_bol() As String
        Get
            If (Me.IsColumnNull("DataVenc_bol")) Then
                Return String.Empty
            End If
            ' The mixed-case field and column name is used in all four places in this property, as
            ' the summary requires.
            Return Me.GetDateTimeAsString(Me.GetField(fields.DataVenc_bol, "DataVenc_bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("DataVenc_bol")
            Else
                ' The typed property used here also uses the lowercase "_bol" spelling.
                Me.DataVenc_bol = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValDiaAtraso_Bol() As String
        Get
            If (Me.IsColumnNull("ValDiaAtraso_Bol")) Then
                Return String.Empty
            End If
            ' An amount column read through GetDoubleAsString once the null check has passed.
            Return Me.GetDoubleAsString(Me.GetField(fields.ValDiaAtraso_Bol, "ValDiaAtraso_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("ValDiaAtraso_Bol")
            Else
                Me.ValDiaAtraso_Bol = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValMultaAtraso_Bol() As String
        Get
            If (Me.IsColumnNull("ValMultaAtraso_Bol")) Then
                Return String.Empty
            End If
            ' An amount column. "" clears it, while "0" stores zero.
            Return Me.GetDoubleAsString(Me.GetField(fields.ValMultaAtraso_Bol, "ValMultaAtraso_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("ValMultaAtraso_Bol")
            Else
                Me.ValMultaAtraso_Bol = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Short column with the same range as s_Banco_Bol, and its name uses the lowercase "_bol"
    ''' ending in every string.
    ''' </summary>
    Public Overridable Property s_Empresa_bol() As String
        Get
            If (Me.IsColumnNull("Empresa_bol")) Then
                Return String.Empty
            End If
            Return Me.GetShortAsString(Me.GetField(fields.Empresa_bol, "Empresa_bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("Empresa_bol")
            Else
                Me.Empresa_bol = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A text column, and its name uses the lowercase "_bol" ending in all three string uses.
    ''' </summary>
    Public Overridable Property s_ContaBanco_bol() As String
        Get
            If (Me.IsColumnNull("ContaBanco_bol")) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.ContaBanco_bol, "ContaBanco_bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("ContaBanco_bol")
            Else
                Me.ContaBanco_bol = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Boolean column seen as text has three states: "" for null, plus the two texts
    ''' GetBooleanAsString returns.
    ''' </summary>
    Public Overridable Property s_BoletoParcial_bol() As String
        Get
            If (Me.IsColumnNull("BoletoParcial_bol")) Then
                Return String.Empty
            End If
            ' A null flag returns here before GetBooleanAsString is reached, so it reads "" and
            ' never the text for false.
            Return Me.GetBooleanAsString(Me.GetField(fields.BoletoParcial_bol, "BoletoParcial_bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("BoletoParcial_bol")
            Else
                ' Any non-empty text goes to SetBooleanAsString, and that helper decides which
                ' strings it turns into True or False.
                Me.BoletoParcial_bol = Me.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A text column with the empty-to-null rule.
    ''' </summary>
    Public Overridable Property s_InstrucaoImp_bol() As String
        Get
            If (Me.IsColumnNull("InstrucaoImp_bol")) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.InstrucaoImp_bol, "InstrucaoImp_bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("InstrucaoImp_bol")
            Else
                Me.InstrucaoImp_bol = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A text column. Its value is stored exactly as the text helpers pass it, and no length or
    ''' format check is made here.
    ''' </summary>
    Public Overridable Property s_LinhaDigitavel_Bol() As String
        Get
            If (Me.IsColumnNull("LinhaDigitavel_Bol")) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.LinhaDigitavel_Bol, "LinhaDigitavel_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("LinhaDigitavel_Bol")
            Else
                Me.LinhaDigitavel_Bol = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A date column handled like the other date properties.
    ''' </summary>
    Public Overridable Property s_DataAlt_Bol() As String
        Get
            If (Me.IsColumnNull("DataAlt_Bol")) Then
                Return String.Empty
            End If
            Return Me.GetDateTimeAsString(Me.GetField(fields.DataAlt_Bol, "DataAlt_Bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("DataAlt_Bol")
            Else
                Me.DataAlt_Bol = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A text column with the lowercase "_bol" ending and the usual empty-to-null rule.
    ''' </summary>
    Public Overridable Property s_CedenteRemessa_bol() As String
        Get
            If (Me.IsColumnNull("CedenteRemessa_bol")) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.CedenteRemessa_bol, "CedenteRemessa_bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("CedenteRemessa_bol")
            Else
                Me.CedenteRemessa_bol = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column has the same three text states as s_BoletoParcial_bol, so "" means null, not
    ''' false.
    ''' </summary>
    Public Overridable Property s_EnviaPorEmail_bol() As String
        Get
            If (Me.IsColumnNull("EnviaPorEmail_bol")) Then
                Return String.Empty
            End If
            Return Me.GetBooleanAsString(Me.GetField(fields.EnviaPorEmail_bol, "EnviaPorEmail_bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("EnviaPorEmail_bol")
            Else
                ' Assigning "" here clears the flag to null. It does not set it to False, so a
                ' reader seeing "" cannot assume the flag is off.
                Me.EnviaPorEmail_bol = Me.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A date column. It is stored in its own column, separate from the EnviaPorEmail_bol flag, and
    ''' nothing here links the two.
    ''' </summary>
    Public Overridable Property s_DataEnvioPorEmail_bol() As String
        Get
            If (Me.IsColumnNull("DataEnvioPorEmail_bol")) Then
                Return String.Empty
            End If
            Return Me.GetDateTimeAsString(Me.GetField(fields.DataEnvioPorEmail_bol, "DataEnvioPorEmail_bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("DataEnvioPorEmail_bol")
            Else
                Me.DataEnvioPorEmail_bol = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a Byte column, so only 0 to 255 fits.
    ''' </summary>
    Public Overridable Property s_TipoCobranca_bol() As String
        Get
            If (Me.IsColumnNull("TipoCobranca_bol")) Then
                Return String.Empty
            End If
            ' A stored byte reaches GetByteAsString only after the null test has passed.
            Return Me.GetByteAsString(Me.GetField(fields.TipoCobranca_bol, "TipoCobranca_bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("TipoCobranca_bol")
            Else
                ' For example, "256" or "-1" cannot be held in a Byte, and what happens to such
                ' text is decided by SetByteAsString.
                Me.TipoCobranca_bol = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A date column like s_DataEnvioPorEmail_bol but in its own column. Clearing either one leaves
    ''' the other unchanged.
    ''' </summary>
    Public Overridable Property s_DataReenvioPorEmail_bol() As String
        Get
            If (Me.IsColumnNull("DataReenvioPorEmail_bol")) Then
                Return String.Empty
            End If
            Return Me.GetDateTimeAsString(Me.GetField(fields.DataReenvioPorEmail_bol, "DataReenvioPorEmail_bol"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("DataReenvioPorEmail_bol")
            Else
                Me.DataReenvioPorEmail_bol = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

#End Region


End Class
