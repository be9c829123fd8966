' Keeps a fixed catalogue of the EFD-Reinf events the program handles and answers lookups against
' it, and the class is exposed to COM. Each R-property getter builds a new InfoEventoReinf holding
' a numeric code, an event code such as "R2010", a description, the model type and the enum value.
' The list field captures one instance of each when an Evento is created. listEvento, GetInfo,
' GetInfoPorCodigo and GetDescricao all read that list, and the two lookups return a placeholder
' instead of Nothing when nothing matches.
Namespace EFDREINF.Eventos.Base
<Microsoft.VisualBasic.ComClass()> Public Class Evento

    ''' <summary>
    ''' Filled during construction by calling each property once. The order here, not the numeric
    ''' Codigo, sets the order of listEvento's output, so R1050 comes after R9000.
    ''' </summary>
    Private ReadOnly listEventos As New List(Of InfoEventoReinf) From {
                                                              R1000,
                                                              R1070,
                                                              R2010,
                                                              R2020,
                                                              R2040,
                                                              R2060,
                                                              R2070,
                                                              R2098,
                                                              R2099,
                                                              R9000,
                                                              R1050,
                                                              R4010,
                                                              R4020,
                                                              R4099
                                                              }

    ''' <summary>
    ''' Every read creates a fresh object, so R1000 Is R1000 is False and these results are never
    ''' the instances held in listEventos. Compare entries by Codigo or CodigoEvento, not by
    ''' reference.
    ''' </summary>
    ReadOnly Property R1000 As InfoEventoReinf
        Get
            Return New InfoEventoReinf(1, "R1000", "Informações Do Contribuinte", GetType(Modelo.Contribuinte), Enumeradores.EnEventoREINF.R1000)
        End Get
    End Property

    ReadOnly Property R1070 As InfoEventoReinf
        Get
            Return New InfoEventoReinf(2, "R1070", "Informações de Tabela de Processo", GetType(Modelo.TabelaProcesso), Enumeradores.EnEventoREINF.R1070)
        End Get
    End Property

    ReadOnly Property R2010 As InfoEventoReinf
        Get
            Return New InfoEventoReinf(3, "R2010", "Informações de Tomador de Serviço", GetType(Modelo.InfoTomadorServicos), Enumeradores.EnEventoREINF.R2010)
        End Get
    End Property

    ReadOnly Property R2020 As InfoEventoReinf
        Get
            Return New InfoEventoReinf(4, "R2020", "Informações de Prestador de Serviço", GetType(Modelo.InfoServPrest), Enumeradores.EnEventoREINF.R2020)
        End Get
    End Property

    ReadOnly Property R2040 As InfoEventoReinf
        Get
            Return New InfoEventoReinf(5, "R2040", "Recursos repassados para associação desportiva", GetType(Modelo.infoAssocDespRep), Enumeradores.EnEventoREINF.R2040)
        End Get
    End Property

    ReadOnly Property R2060 As InfoEventoReinf
        Get
            Return New InfoEventoReinf(6, "R2060", "Contribuição Previdenciária sobre a Receita Bruta - CPRB", GetType(Modelo.InfoCPRB), Enumeradores.EnEventoREINF.R2060)
        End Get
    End Property

    ReadOnly Property R2070 As InfoEventoReinf
        Get
            Return New InfoEventoReinf(7, "R2070", "Retenções de pagamentos diversos - DIRF", GetType(Modelo.PagamentosDiversos), Enumeradores.EnEventoREINF.R2070)
        End Get
    End Property

    ReadOnly Property R2098 As InfoEventoReinf
        Get
            Return New InfoEventoReinf(8, "R2098", "Reabertura dos Eventos Periódicos", GetType(Modelo.ReaberturaEventoPeriodico), Enumeradores.EnEventoREINF.R2098)
        End Get
    End Property

    ReadOnly Property R2099 As InfoEventoReinf
        Get
            Return New InfoEventoReinf(9, "R2099", "Fechamento dos Eventos Periódicos", GetType(Modelo.FechamentoEventoPeriodico), Enumeradores.EnEventoREINF.R2099)
        End Get
    End Property

    ''' <summary>
    ''' Codigo goes from 9 to 11 here, so no catalogue entry has Codigo 10 and GetInfoPorCodigo(10)
    ''' returns the placeholder.
    ''' </summary>
    ReadOnly Property R9000 As InfoEventoReinf
        Get
            Return New InfoEventoReinf(11, "R9000", "Exclusão de Evento", GetType(Modelo.Exclusao), Enumeradores.EnEventoREINF.R9000)
        End Get
    End Property

    ReadOnly Property R1050 As InfoEventoReinf
        Get
            Return New InfoEventoReinf(12, "R1050", "Tabela de entidades ligadas", GetType(Modelo.InfoTabelaEntidadesLigadas), Enumeradores.EnEventoREINF.R1050)
        End Get
    End Property

    ReadOnly Property R4010 As InfoEventoReinf
        Get
            Return New InfoEventoReinf(13, "R4010", "Pagamentos/créditos a beneficiário pessoa física", GetType(Modelo.InfoPagtoBeneficiarioPF), Enumeradores.EnEventoREINF.R4010)
        End Get
    End Property

    ReadOnly Property R4020 As InfoEventoReinf
        Get
            Return New InfoEventoReinf(14, "R4020", "Pagamentos/créditos a beneficiário pessoa jurídica", GetType(Modelo.InfoPagtoBeneficiarioPJ), Enumeradores.EnEventoREINF.R4020)
        End Get
    End Property

    ReadOnly Property R4099 As InfoEventoReinf
        Get
            Return New InfoEventoReinf(15, "R4099", "Fechamento/reabertura dos eventos da série R-4000", GetType(Modelo.FechamentoDirf), Enumeradores.EnEventoREINF.R4099)
        End Get
    End Property

    ''' <summary>
    ''' Returns one formatted label per catalogue entry, in list order; for R2010 the label is
    ''' "R-2010 - Informações de Tomador de Serviço".
    ''' </summary>
    Public Function listEvento() As String()
        Return listEventos.Select(
            Function(item)
                Return RetornaDescricaoEvento(item.CodigoEvento, item.Descricao)
            End Function
            ).ToArray
    End Function

    Public Function GetDescricao(codigoEvento As String) As String
        ' GetInfo never returns Nothing, so an unknown code yields the placeholder and the result
        ' is "0-0 - 0". The placeholder's integer zeros were stored as the string "0", and Left
        ' and Right of "0" both give "0".
        Dim info As Object = GetInfo(codigoEvento)
        Return RetornaDescricaoEvento(info.CodigoEvento, info.Descricao)
    End Function

    ''' <summary>
    ''' Searches by the numeric Codigo and returns the first matching list entry.
    ''' </summary>
    Public Function GetInfoPorCodigo(codigo As Integer) As InfoEventoReinf
        Dim odata As InfoEventoReinf = listEventos.Where(
            Function(s)
                Return s.Codigo = codigo
            End Function).FirstOrDefault
        ' The placeholder has Codigo 0 and ClasseEvento Nothing, but its EventoID is R1000. A miss
        ' can therefore be told apart from the real R1000 entry by Codigo, not by EventoID.
        If odata Is Nothing Then
            Return New InfoEventoReinf(0, 0, 0, Nothing, Enumeradores.EnEventoREINF.R1000)
        Else
            Return odata
        End If
    End Function

    ''' <summary>
    ''' Matches the full stored code string, e.g. "R4020". A code without the R prefix, such as
    ''' "4020", finds nothing and gets the same placeholder as GetInfoPorCodigo.
    ''' </summary>
    Public Function GetInfo(codigoEvento As String) As InfoEventoReinf
        Dim odata As InfoEventoReinf = listEventos.Where(
            Function(s)
                Return s.CodigoEvento = codigoEvento
            End Function
            ).FirstOrDefault
        If odata Is Nothing Then
            Return New InfoEventoReinf(0, 0, 0, Nothing, Enumeradores.EnEventoREINF.R1000)
        Else
            Return odata
        End If
    End Function

    ''' <summary>
    ''' Turns "R1000" into "R-1000" by joining the first character and the last four with a hyphen,
    ''' then appends the description after " - ". A code shorter than five characters gives
    ''' overlapping or shorter parts, e.g. "0" gives "0-0".
    ''' </summary>
    Private Function RetornaDescricaoEvento(codigo As String, descricao As String) As String

        Return String.Format("{0}-{1} - {2}",
                             Left(codigo, 1),
                             Right(codigo, 4),
                             descricao)
    End Function

End Class
End Namespace
