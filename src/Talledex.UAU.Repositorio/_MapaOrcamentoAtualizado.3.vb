Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _MapaOrcamentoAtualizado
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Public Properties "

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValTotSaldoIniRecCorrMes_moa() As Double
        Get
            ' This getter has no null test, unlike the s_ text properties. A null column goes
            ' straight into GetDouble, and a Double result cannot itself say the value was
            ' missing.
            Return GetDouble(GetField(fields.ValTotSaldoIniRecCorrMes_moa, "ValTotSaldoIniRecCorrMes_moa"))
        End Get
        Set(ByVal Value As Double)
            ' This setter passes any Double through as it is, including zero and negative
            ' values. No range check happens here.
            SetDouble(GetField(fields.ValTotSaldoIniRecCorrMes_moa, "ValTotSaldoIniRecCorrMes_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValTotRecebeAcum_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValTotRecebeAcum_moa, "ValTotRecebeAcum_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValTotRecebeAcum_moa, "ValTotRecebeAcum_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValTotAjusteRecebimento_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValTotAjusteRecebimento_moa, "ValTotAjusteRecebimento_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValTotAjusteRecebimento_moa, "ValTotAjusteRecebimento_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValIRPJCurtoPrazo_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValIRPJCurtoPrazo_moa, "ValIRPJCurtoPrazo_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValIRPJCurtoPrazo_moa, "ValIRPJCurtoPrazo_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValPISCurtoPrazo_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValPISCurtoPrazo_moa, "ValPISCurtoPrazo_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValPISCurtoPrazo_moa, "ValPISCurtoPrazo_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValCOFINSCurtoPrazo_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValCOFINSCurtoPrazo_moa, "ValCOFINSCurtoPrazo_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValCOFINSCurtoPrazo_moa, "ValCOFINSCurtoPrazo_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValCSLLCurtoPrazo_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValCSLLCurtoPrazo_moa, "ValCSLLCurtoPrazo_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValCSLLCurtoPrazo_moa, "ValCSLLCurtoPrazo_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValIRPJLongoPrazo_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValIRPJLongoPrazo_moa, "ValIRPJLongoPrazo_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValIRPJLongoPrazo_moa, "ValIRPJLongoPrazo_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValPISLongoPrazo_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValPISLongoPrazo_moa, "ValPISLongoPrazo_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValPISLongoPrazo_moa, "ValPISLongoPrazo_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValCOFINSLongoPrazo_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValCOFINSLongoPrazo_moa, "ValCOFINSLongoPrazo_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValCOFINSLongoPrazo_moa, "ValCOFINSLongoPrazo_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValCSLLLongoPrazo_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValCSLLLongoPrazo_moa, "ValCSLLLongoPrazo_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValCSLLLongoPrazo_moa, "ValCSLLLongoPrazo_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValIRPJAdiantamentoCli_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValIRPJAdiantamentoCli_moa, "ValIRPJAdiantamentoCli_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValIRPJAdiantamentoCli_moa, "ValIRPJAdiantamentoCli_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValPISAdiantamentoCli_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValPISAdiantamentoCli_moa, "ValPISAdiantamentoCli_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValPISAdiantamentoCli_moa, "ValPISAdiantamentoCli_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValCOFINSAdiantamentoCli_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValCOFINSAdiantamentoCli_moa, "ValCOFINSAdiantamentoCli_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValCOFINSAdiantamentoCli_moa, "ValCOFINSAdiantamentoCli_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValCSLLAdiantamentoCli_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValCSLLAdiantamentoCli_moa, "ValCSLLAdiantamentoCli_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValCSLLAdiantamentoCli_moa, "ValCSLLAdiantamentoCli_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValIRPJDiferidoCurtoPrazo_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValIRPJDiferidoCurtoPrazo_moa, "ValIRPJDiferidoCurtoPrazo_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValIRPJDiferidoCurtoPrazo_moa, "ValIRPJDiferidoCurtoPrazo_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValPISDiferidoCurtoPrazo_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValPISDiferidoCurtoPrazo_moa, "ValPISDiferidoCurtoPrazo_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValPISDiferidoCurtoPrazo_moa, "ValPISDiferidoCurtoPrazo_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValCOFINSDiferidoCurtoPrazo_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValCOFINSDiferidoCurtoPrazo_moa, "ValCOFINSDiferidoCurtoPrazo_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValCOFINSDiferidoCurtoPrazo_moa, "ValCOFINSDiferidoCurtoPrazo_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValCSLLDiferidoCurtoPrazo_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValCSLLDiferidoCurtoPrazo_moa, "ValCSLLDiferidoCurtoPrazo_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValCSLLDiferidoCurtoPrazo_moa, "ValCSLLDiferidoCurtoPrazo_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValIRPJDiferidoLongoPrazo_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValIRPJDiferidoLongoPrazo_moa, "ValIRPJDiferidoLongoPrazo_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValIRPJDiferidoLongoPrazo_moa, "ValIRPJDiferidoLongoPrazo_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValPISDiferidoLongoPrazo_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValPISDiferidoLongoPrazo_moa, "ValPISDiferidoLongoPrazo_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValPISDiferidoLongoPrazo_moa, "ValPISDiferidoLongoPrazo_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValCOFINSDiferidoLongoPrazo_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValCOFINSDiferidoLongoPrazo_moa, "ValCOFINSDiferidoLongoPrazo_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValCOFINSDiferidoLongoPrazo_moa, "ValCOFINSDiferidoLongoPrazo_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValCSLLDiferidoLongoPrazo_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValCSLLDiferidoLongoPrazo_moa, "ValCSLLDiferidoLongoPrazo_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValCSLLDiferidoLongoPrazo_moa, "ValCSLLDiferidoLongoPrazo_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValIRPJDiferidoAdiantamentoCli_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValIRPJDiferidoAdiantamentoCli_moa, "ValIRPJDiferidoAdiantamentoCli_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValIRPJDiferidoAdiantamentoCli_moa, "ValIRPJDiferidoAdiantamentoCli_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValPISDiferidoAdiantamentoCli_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValPISDiferidoAdiantamentoCli_moa, "ValPISDiferidoAdiantamentoCli_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValPISDiferidoAdiantamentoCli_moa, "ValPISDiferidoAdiantamentoCli_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValCOFINSDiferidoAdiantamentoCli_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValCOFINSDiferidoAdiantamentoCli_moa, "ValCOFINSDiferidoAdiantamentoCli_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValCOFINSDiferidoAdiantamentoCli_moa, "ValCOFINSDiferidoAdiantamentoCli_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValCSLLDiferidoAdiantamentoCli_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValCSLLDiferidoAdiantamentoCli_moa, "ValCSLLDiferidoAdiantamentoCli_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValCSLLDiferidoAdiantamentoCli_moa, "ValCSLLDiferidoAdiantamentoCli_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValAdicIRPJCurtoPrazo_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValAdicIRPJCurtoPrazo_moa, "ValAdicIRPJCurtoPrazo_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValAdicIRPJCurtoPrazo_moa, "ValAdicIRPJCurtoPrazo_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValAdicIRPJLongoPrazo_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValAdicIRPJLongoPrazo_moa, "ValAdicIRPJLongoPrazo_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValAdicIRPJLongoPrazo_moa, "ValAdicIRPJLongoPrazo_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValEstornoRecebAcumDistrato_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValEstornoRecebAcumDistrato_moa, "ValEstornoRecebAcumDistrato_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValEstornoRecebAcumDistrato_moa, "ValEstornoRecebAcumDistrato_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property PorcBaseIRPJExcedente_moa() As Double
        Get
            ' Percentage columns use the same Double accessors as the amounts. Nothing in this
            ' class limits their range or fixes whether they hold whole percents or fractions.
            Return GetDouble(GetField(fields.PorcBaseIRPJExcedente_moa, "PorcBaseIRPJExcedente_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.PorcBaseIRPJExcedente_moa, "PorcBaseIRPJExcedente_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property PorcBaseCSLLExcedente_moa() As Double
        Get
            Return GetDouble(GetField(fields.PorcBaseCSLLExcedente_moa, "PorcBaseCSLLExcedente_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.PorcBaseCSLLExcedente_moa, "PorcBaseCSLLExcedente_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property ValLimiteMajoracao_moa() As Double
        Get
            ' The limit is a plain Double like the amounts. This class does not relate it to
            ' PorcMajoracao_moa or enforce any order between the two.
            Return GetDouble(GetField(fields.ValLimiteMajoracao_moa, "ValLimiteMajoracao_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValLimiteMajoracao_moa, "ValLimiteMajoracao_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property PorcMajoracao_moa() As Double
        Get
            Return GetDouble(GetField(fields.PorcMajoracao_moa, "PorcMajoracao_moa"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.PorcMajoracao_moa, "PorcMajoracao_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property s_NumMpprj_moa() As String
        Get
            ' The null test must come before GetField so that a null column reads as empty
            ' text instead of being passed to the conversion. Empty text is the one value that
            ' means null in both directions.
            If IsColumnNull("NumMpprj_moa") Then Return String.Empty
            Return GetIntegerAsString(GetField(fields.NumMpprj_moa, "NumMpprj_moa"))
        End Get
        Set(ByVal Value As String)
            ' VB string = treats Nothing as equal to String.Empty, so both Nothing and ""
            ' clear the column. Text of only spaces is not empty and goes on to the
            ' conversion.
            If String.Empty = Value Then
                ' This returns early so the typed property is never assigned for empty text.
                ' The round trip holds: setting "" stores null, and a null column reads back
                ' as "".
                SetColumnNull("NumMpprj_moa")
                Return
            End If
            ' This assigns through the typed NumMpprj_moa property rather than the slot.
            ' Whatever that property's setter does also runs for text writes.
            NumMpprj_moa = SetIntegerAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property s_DataSaldo_moa() As String
        Get
            ' The null handling is the same as for s_NumMpprj_moa. Date text read here comes
            ' from GetDateTimeAsString, so it should be written back only through this setter,
            ' which uses the matching SetDateTimeAsString.
            If IsColumnNull("DataSaldo_moa") Then Return String.Empty
            Return GetDateTimeAsString(GetField(fields.DataSaldo_moa, "DataSaldo_moa"))
        End Get
        Set(ByVal Value As String)
            ' Nothing and "" both clear DataSaldo_moa. There is no way to store a date through
            ' this property without giving non-empty text.
            If String.Empty = Value Then
                SetColumnNull("DataSaldo_moa")
                Return
            End If
            ' This goes through the typed DataSaldo_moa property, so any setter logic there
            ' also applies to dates given as text.
            DataSaldo_moa = SetDateTimeAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property s_UsrCad_moa() As String
        Get
            ' Both a null column and any value GetStringAsString turns into "" read back as
            ' empty text. Callers cannot tell the two apart through this property.
            If IsColumnNull("UsrCad_moa") Then Return String.Empty
            Return GetStringAsString(GetField(fields.UsrCad_moa, "UsrCad_moa"))
        End Get
        Set(ByVal Value As String)
            ' Writing empty text always stores null instead of a zero-length string. This
            ' property therefore never stores "" for UsrCad_moa.
            If String.Empty = Value Then
                SetColumnNull("UsrCad_moa")
                Return
            End If
            ' This assigns through the typed UsrCad_moa property rather than the slot, so that
            ' property's setter also runs here.
            UsrCad_moa = SetStringAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property s_DataCad_moa() As String
        Get
            ' This uses the same null rule and the same date conversion pair as
            ' s_DataSaldo_moa. Keep the two date columns consistent when changing either.
            If IsColumnNull("DataCad_moa") Then Return String.Empty
            Return GetDateTimeAsString(GetField(fields.DataCad_moa, "DataCad_moa"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataCad_moa")
                Return
            End If
            ' This goes through the typed DataCad_moa property, so any setter logic there also
            ' applies to text writes.
            DataCad_moa = SetDateTimeAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade para acesso na base de dados
    ''' </summary>
    Public Overridable Property s_PorcCorrecao_moa() As String
        Get
            ' PorcCorrecao_moa is the only Double column here with a text form. Unlike the
            ' numeric properties above, it can be cleared to null by setting empty text.
            If IsColumnNull("PorcCorrecao_moa") Then Return String.Empty
            Return GetDoubleAsString(GetField(fields.PorcCorrecao_moa, "PorcCorrecao_moa"))
        End Get
        Set(ByVal Value As String)
            ' Nothing and "" both store null here, not zero. Reading it back gives "", whereas
            ' a stored 0 reads back as whatever text GetDoubleAsString gives for zero.
            If String.Empty = Value Then
                SetColumnNull("PorcCorrecao_moa")
                Return
            End If
            ' This assigns through the typed PorcCorrecao_moa property, so the text and
            ' numeric forms share one write path.
            PorcCorrecao_moa = SetDoubleAsString(Value)
        End Set
    End Property

#End Region

End Class
