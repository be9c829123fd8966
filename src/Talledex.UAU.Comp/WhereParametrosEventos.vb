''' <summary>
''' Filters of the eSocial event tables (EventoPendente, EventoConfirmado), one WhereParameter each,
''' taken from the table's own Where and given its value, for the Load... methods that take a list.
''' </summary>
Public NotInheritable Class WhereParametrosEventos

    ''' <summary>
    ''' Ativos filters AtInat_evtc on this value.
    ''' </summary>
    Private Const EVENTO_ATIVO As Integer = 0

    ''' <summary>
    ''' Each helper writes the value into the evento's own Where parameter and returns that same
    ''' object. The filter therefore lives on evento: calling a helper again on it overwrites the
    ''' earlier value, and the list should be loaded from that same instance.
    ''' </summary>
    Public Shared Function Empresa(codigoEmpresa As Integer, evento As EventoConfirmado) As DAL.WhereParameter
        evento.Where.CodEmp_evtc.Value = codigoEmpresa
        Return evento.Where.CodEmp_evtc
    End Function

    ''' <summary>
    ''' Overloads differ only by table type and pick that table's column, _evtp for pending events
    ''' and _evtc for confirmed ones.
    ''' </summary>
    Public Shared Function TipoEvento(codigoTipo As String, evento As EventoPendente) As DAL.WhereParameter
        evento.Where.CodTipo_evtp.Value = codigoTipo
        Return evento.Where.CodTipo_evtp
    End Function

    Public Shared Function TipoEvento(codigoTipo As String, evento As EventoConfirmado) As DAL.WhereParameter
        evento.Where.CodTipo_evtc.Value = codigoTipo
        Return evento.Where.CodTipo_evtc
    End Function

    Public Shared Function ChaveUAU(idRegistro As String, evento As EventoPendente) As DAL.WhereParameter
        evento.Where.IdRegistro_evtp.Value = idRegistro
        Return evento.Where.IdRegistro_evtp
    End Function

    Public Shared Function ChaveUAU(idRegistro As String, evento As EventoConfirmado) As DAL.WhereParameter
        evento.Where.IdRegistro_evtc.Value = idRegistro
        Return evento.Where.IdRegistro_evtc
    End Function

    Public Shared Function CodigoFuncionario(numCapRH As Integer, evento As EventoPendente) As DAL.WhereParameter
        evento.Where.NumCapRH_evtp.Value = numCapRH
        Return evento.Where.NumCapRH_evtp
    End Function

    Public Shared Function CodigoFuncionario(numCapRH As Integer, evento As EventoConfirmado) As DAL.WhereParameter
        evento.Where.NumCapRH_evtc.Value = numCapRH
        Return evento.Where.NumCapRH_evtc
    End Function

    ''' <summary>
    ''' .Value throws InvalidOperationException when inicioValidade is Nothing, so a date must be
    ''' passed.
    ''' </summary>
    Public Shared Function DataInicial(inicioValidade As Date?, evento As EventoPendente) As DAL.WhereParameter
        evento.Where.DataInicio_evtp.Value = inicioValidade.Value
        Return evento.Where.DataInicio_evtp
    End Function

    ''' <summary>Active events only (AtInat_evtc 0).</summary>
    Public Shared Function Ativos(evento As EventoConfirmado) As DAL.WhereParameter
        evento.Where.AtInat_evtc.Value = EVENTO_ATIVO
        Return evento.Where.AtInat_evtc
    End Function

    ''' <summary>Events whose payroll month is the given date's or a later one.</summary>
    Public Shared Function MesFolhaApartirDaData(data As Date, evento As EventoConfirmado) As DAL.WhereParameter
        evento.Where.DataFolha_evtc.Value = data
        ' Only this helper and AcaoEvento set an Operator. The others keep whatever operator the
        ' parameter already has.
        evento.Where.DataFolha_evtc.Operator = DAL.WhereParameter.Operand.GreaterThanOrEqual
        Return evento.Where.DataFolha_evtc
    End Function

    ''' <summary>
    ''' The caller picks the comparison. For example, acao 3 with GreaterThanOrEqual keeps rows
    ''' whose AcaoEvento_evtc is 3 or more.
    ''' </summary>
    Public Shared Function AcaoEvento(acao As Integer, evento As EventoConfirmado, operador As DAL.WhereParameter.Operand) As DAL.WhereParameter
        evento.Where.AcaoEvento_evtc.Value = acao
        evento.Where.AcaoEvento_evtc.Operator = operador
        Return evento.Where.AcaoEvento_evtc
    End Function

End Class
