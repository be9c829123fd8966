' Exposes every column of this entity as text and builds the ADO commands that write its rows.
' Each s_ property reads its column through GetField and the matching Get…AsString helper, and
' writes through the typed property after a Set…AsString conversion. An empty string stands for a
' database null in both directions. GetInsertCommand and GetUpdateCommand build their text from
' the parameters CreateParameters fills, while GetDeleteCommand names the five key columns itself.
' Where and Aggregate each create one clause object bound to this entity the first time they are
' read, and return that same object afterwards.
Imports System.Text
Imports System.Data.SqlTypes
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ControleComissao
    Inherits SqlClientEntity

#Region " Validações / PostBack "

#End Region

#Region " Propriedades String "

    ''' <summary>
    ''' Every s_ property in this region follows the same shape and differs only in its column and
    ''' its helper pair. The getter checks for null first and otherwise formats the stored value as
    ''' text. The setter turns empty text into a null column and otherwise converts the text and
    ''' assigns the typed property. This one uses the Double helpers.
    ''' </summary>
    Public Overridable Property s_ValComissao_ctrc() As String
        Get
            ' The null check runs before GetField, so a null column never reaches
            ' GetDoubleAsString; it yields an empty string instead.
            If Me.IsColumnNull("ValComissao_ctrc") Then
                Return String.Empty
            Else
                ' GetField receives both the fields member and the literal column name, so both
                ' must name the same column when a property like this is added or renamed.
                Return Me.GetDoubleAsString(Me.GetField(fields.ValComissao_ctrc, "ValComissao_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's "=" string comparison treats Nothing as equal to String.Empty, so assigning
            ' Nothing also nulls the column. Whitespace such as " " is not empty and goes on to
            ' the converter.
            If String.Empty = Value Then
                Me.SetColumnNull("ValComissao_ctrc")
            Else
                ' The converted value is stored through the typed ValComissao_ctrc property, the
                ' same path a caller using the typed member takes.
                Me.ValComissao_ctrc = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same shape as s_ValComissao_ctrc, but the column goes through the DateTime helper pair, so
    ''' reading and writing use the text form those helpers work with.
    ''' </summary>
    Public Overridable Property s_DataPgto_ctrc() As String
        Get
            If Me.IsColumnNull("DataPgto_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataPgto_ctrc, "DataPgto_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataPgto_ctrc")
            Else
                Me.DataPgto_ctrc = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double helper pair again, like s_ValComissao_ctrc.
    ''' </summary>
    Public Overridable Property s_PorcentVenda_ctrc() As String
        Get
            If Me.IsColumnNull("PorcentVenda_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcentVenda_ctrc, "PorcentVenda_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcentVenda_ctrc")
            Else
                Me.PorcentVenda_ctrc = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte helper pair: the column is read with GetByteAsString and written with SetByteAsString.
    ''' </summary>
    Public Overridable Property s_Status_ctrc() As String
        Get
            If Me.IsColumnNull("Status_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.Status_ctrc, "Status_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Status_ctrc")
            Else
                Me.Status_ctrc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte helper pair, like s_Status_ctrc.
    ''' </summary>
    Public Overridable Property s_GerarProcesso_ctrc() As String
        Get
            If Me.IsColumnNull("GerarProcesso_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.GerarProcesso_ctrc, "GerarProcesso_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("GerarProcesso_ctrc")
            Else
                Me.GerarProcesso_ctrc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer helper pair: GetIntegerAsString on read, SetIntegerAsString on write.
    ''' </summary>
    Public Overridable Property s_NumProc_ctrc() As String
        Get
            If Me.IsColumnNull("NumProc_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.NumProc_ctrc, "NumProc_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumProc_ctrc")
            Else
                Me.NumProc_ctrc = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime helper pair, like s_DataPgto_ctrc.
    ''' </summary>
    Public Overridable Property s_DataLiberacao_ctrc() As String
        Get
            If Me.IsColumnNull("DataLiberacao_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataLiberacao_ctrc, "DataLiberacao_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataLiberacao_ctrc")
            Else
                Me.DataLiberacao_ctrc = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Even a text column goes through the GetStringAsString/SetStringAsString pair. Because "" is
    ''' turned into null on write and null is returned as "" on read, an empty string can never be
    ''' stored as a value through this property, and the two states look alike here.
    ''' </summary>
    Public Overridable Property s_UsrPagou_ctrc() As String
        Get
            If Me.IsColumnNull("UsrPagou_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UsrPagou_ctrc, "UsrPagou_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrPagou_ctrc")
            Else
                Me.UsrPagou_ctrc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String helper pair; empty text becomes null, as in s_UsrPagou_ctrc.
    ''' </summary>
    Public Overridable Property s_UsrCancelou_ctrc() As String
        Get
            If Me.IsColumnNull("UsrCancelou_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UsrCancelou_ctrc, "UsrCancelou_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrCancelou_ctrc")
            Else
                Me.UsrCancelou_ctrc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime helper pair.
    ''' </summary>
    Public Overridable Property s_DataCancelou_ctrc() As String
        Get
            If Me.IsColumnNull("DataCancelou_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataCancelou_ctrc, "DataCancelou_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataCancelou_ctrc")
            Else
                Me.DataCancelou_ctrc = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String helper pair; an empty text value is stored as null, as in s_UsrPagou_ctrc.
    ''' </summary>
    Public Overridable Property s_Obs_ctrc() As String
        Get
            If Me.IsColumnNull("Obs_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Obs_ctrc, "Obs_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Obs_ctrc")
            Else
                Me.Obs_ctrc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte helper pair, like s_Status_ctrc.
    ''' </summary>
    Public Overridable Property s_Anexos_ctrc() As String
        Get
            If Me.IsColumnNull("Anexos_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.Anexos_ctrc, "Anexos_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Anexos_ctrc")
            Else
                Me.Anexos_ctrc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short helper pair: GetShortAsString on read, SetShortAsString on write.
    ''' </summary>
    Public Overridable Property s_EmpresaProc_ctrc() As String
        Get
            If Me.IsColumnNull("EmpresaProc_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(fields.EmpresaProc_ctrc, "EmpresaProc_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("EmpresaProc_ctrc")
            Else
                Me.EmpresaProc_ctrc = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String helper pair, even though the Empresa sibling column above uses the Short pair.
    ''' </summary>
    Public Overridable Property s_ObraProc_ctrc() As String
        Get
            If Me.IsColumnNull("ObraProc_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.ObraProc_ctrc, "ObraProc_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ObraProc_ctrc")
            Else
                Me.ObraProc_ctrc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime helper pair.
    ''' </summary>
    Public Overridable Property s_DataAcrescimo_ctrc() As String
        Get
            If Me.IsColumnNull("DataAcrescimo_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataAcrescimo_ctrc, "DataAcrescimo_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataAcrescimo_ctrc")
            Else
                Me.DataAcrescimo_ctrc = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String helper pair.
    ''' </summary>
    Public Overridable Property s_UsrAcrescimo_ctrc() As String
        Get
            If Me.IsColumnNull("UsrAcrescimo_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UsrAcrescimo_ctrc, "UsrAcrescimo_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrAcrescimo_ctrc")
            Else
                Me.UsrAcrescimo_ctrc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double helper pair, like s_ValComissao_ctrc.
    ''' </summary>
    Public Overridable Property s_ValAcrescimo_ctrc() As String
        Get
            If Me.IsColumnNull("ValAcrescimo_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValAcrescimo_ctrc, "ValAcrescimo_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValAcrescimo_ctrc")
            Else
                Me.ValAcrescimo_ctrc = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime helper pair.
    ''' </summary>
    Public Overridable Property s_DataDesconto_ctrc() As String
        Get
            If Me.IsColumnNull("DataDesconto_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataDesconto_ctrc, "DataDesconto_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataDesconto_ctrc")
            Else
                Me.DataDesconto_ctrc = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String helper pair.
    ''' </summary>
    Public Overridable Property s_UsrDesconto_ctrc() As String
        Get
            If Me.IsColumnNull("UsrDesconto_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UsrDesconto_ctrc, "UsrDesconto_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrDesconto_ctrc")
            Else
                Me.UsrDesconto_ctrc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double helper pair.
    ''' </summary>
    Public Overridable Property s_ValDesconto_ctrc() As String
        Get
            If Me.IsColumnNull("ValDesconto_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValDesconto_ctrc, "ValDesconto_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValDesconto_ctrc")
            Else
                Me.ValDesconto_ctrc = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte helper pair.
    ''' </summary>
    Public Overridable Property s_PgtoDireto_ctrc() As String
        Get
            If Me.IsColumnNull("PgtoDireto_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.PgtoDireto_ctrc, "PgtoDireto_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PgtoDireto_ctrc")
            Else
                Me.PgtoDireto_ctrc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte helper pair.
    ''' </summary>
    Public Overridable Property s_TipoLanc_ctrc() As String
        Get
            If Me.IsColumnNull("TipoLanc_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.TipoLanc_ctrc, "TipoLanc_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoLanc_ctrc")
            Else
                Me.TipoLanc_ctrc = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer helper pair, like s_NumProc_ctrc.
    ''' </summary>
    Public Overridable Property s_NumRecibo_ctrc() As String
        Get
            If Me.IsColumnNull("NumRecibo_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.NumRecibo_ctrc, "NumRecibo_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumRecibo_ctrc")
            Else
                Me.NumRecibo_ctrc = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String helper pair.
    ''' </summary>
    Public Overridable Property s_UsrLiberacao_ctrc() As String
        Get
            If Me.IsColumnNull("UsrLiberacao_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UsrLiberacao_ctrc, "UsrLiberacao_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrLiberacao_ctrc")
            Else
                Me.UsrLiberacao_ctrc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short helper pair, like s_EmpresaProc_ctrc.
    ''' </summary>
    Public Overridable Property s_EmpresaBanco_ctrc() As String
        Get
            If Me.IsColumnNull("EmpresaBanco_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(fields.EmpresaBanco_ctrc, "EmpresaBanco_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("EmpresaBanco_ctrc")
            Else
                Me.EmpresaBanco_ctrc = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short helper pair.
    ''' </summary>
    Public Overridable Property s_NumeroBanco_ctrc() As String
        Get
            If Me.IsColumnNull("NumeroBanco_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(fields.NumeroBanco_ctrc, "NumeroBanco_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumeroBanco_ctrc")
            Else
                Me.NumeroBanco_ctrc = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String helper pair.
    ''' </summary>
    Public Overridable Property s_ContaBanco_ctrc() As String
        Get
            If Me.IsColumnNull("ContaBanco_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.ContaBanco_ctrc, "ContaBanco_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ContaBanco_ctrc")
            Else
                Me.ContaBanco_ctrc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime helper pair.
    ''' </summary>
    Public Overridable Property s_DataPrevPgto_ctrc() As String
        Get
            If Me.IsColumnNull("DataPrevPgto_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataPrevPgto_ctrc, "DataPrevPgto_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataPrevPgto_ctrc")
            Else
                Me.DataPrevPgto_ctrc = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer helper pair.
    ''' </summary>
    Public Overridable Property s_NumParc_ctrc() As String
        Get
            If Me.IsColumnNull("NumParc_ctrc") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.NumParc_ctrc, "NumParc_ctrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumParc_ctrc")
            Else
                Me.NumParc_ctrc = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer helper pair. The column name used for the null check, for GetField and for
    ''' SetColumnNull is the same "_ctc" spelling, so the three calls stay consistent.
    ''' </summary>
    Public Overridable Property s_NumParcGer_ctc() As String
        Get
            If Me.IsColumnNull("NumParcGer_ctc") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.NumParcGer_ctc, "NumParcGer_ctc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumParcGer_ctc")
            Else
                Me.NumParcGer_ctc = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String helper pair.
    ''' </summary>
    Public Overridable Property s_TipoPar_ctc() As String
        Get
            If Me.IsColumnNull("TipoPar_ctc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.TipoPar_ctc, "TipoPar_ctc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoPar_ctc")
            Else
                Me.TipoPar_ctc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer helper pair, unlike s_Status_ctrc, which uses the Byte pair.
    ''' </summary>
    Public Overridable Property s_StatusEscritura_ctc() As String
        Get
            If Me.IsColumnNull("StatusEscritura_ctc") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.StatusEscritura_ctc, "StatusEscritura_ctc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("StatusEscritura_ctc")
            Else
                Me.StatusEscritura_ctc = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region " Métodos de Acesso a Dados "

#Region " SaveChangesXXX "


#End Region

#Region " SelectAllCollection "


#End Region

#Region " BatchInsert "


#End Region

#Region " RecordCount "


#End Region

#Region " Select Paginado "


#End Region

#End Region

#Region " GetXXXCommand "

    ''' <summary>
    ''' Builds a parameterised INSERT whose column list and placeholder list both come from the
    ''' parameters CreateParameters adds. Because the placeholders are positional "?" markers, ADO
    ''' binds values by position, so the order of the Parameters collection is the order of the
    ''' columns.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        ' cria o command
        Dim command As Command = New CommandClass
        ' The column list and the placeholder list are built side by side in one loop, so each
        ' column in the list lines up with its placeholder.
        Dim strCampos As StringBuilder = New StringBuilder
        ' The final text trims the last character of each builder with ToString(0, Length - 1). At
        ' least one parameter is therefore required: with none, the length argument would be -1
        ' and ToString would throw.
        Dim strParams As StringBuilder = New StringBuilder

        ' specify the command text.
        command.CommandType = CommandTypeEnum.adCmdText

        ' cria os parâmetros
        CreateParameters(command)

        ' adiciona cada parâmetro
        For Each parameter As Parameter In command.Parameters
            ' Each parameter name loses its "@" and is bracketed as a column name. For example,
            ' parameters @A and @B give "[A],[B]," and "?,?,", which after the trailing comma is
            ' trimmed produces INSERT INTO [source] ([A],[B]) VALUES (?,?).
            strCampos.Append("[")
            ' Replace removes every "@" in the name, not only a leading one.
            strCampos.Append(parameter.Name.Replace("@", ""))
            strCampos.Append("],")
            ' One "?" is written per parameter, so the VALUES list always has the same count as
            ' the column list.
            strParams.Append("?,")
        Next

        ' statement
        command.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, _
            strCampos.ToString(0, strCampos.Length - 1), strParams.ToString(0, strParams.Length - 1))

        ' The command comes back without a connection; only its type, parameters and text are set
        ' here.
        Return command

    End Function
    '-----------------------------------------------------------------------------------------------

    Protected Overrides Function GetUpdateCommand() As Command
        ' cria o command
        Dim command As Command = New CommandClass
        ' specify the command text.
        command.CommandType = CommandTypeEnum.adCmdText
        ' cria os parâmetros
        CreateParameters(command)
        ' prepara o statement
        command.CommandText = GetSQLUpdate(command.Parameters)

        ' Unlike the insert, the statement text comes wholly from GetSQLUpdate, built from the
        ' same parameter collection that CreateParameters filled.
        Return command

    End Function
    '-----------------------------------------------------------------------------------------------

    Protected Overrides Function GetDeleteCommand() As Command
        Dim myStrBuilder As StringBuilder = New StringBuilder
        ' cria o command
        Dim command As Command = New CommandClass
        ' specify the command text.
        command.CommandType = CommandTypeEnum.adCmdText

        ' parameters
        command.Parameters.Append(_ControleComissao.Parameters.CodPes_ctrc)
        ' Only the five key parameters are appended, in this fixed order, with no call to
        ' CreateParameters, so the delete carries no other column values.
        command.Parameters.Append(_ControleComissao.Parameters.Empresa_ctrc)
        ' The order of these appends decides the order in which the key values appear in the
        ' command's parameter list.
        command.Parameters.Append(_ControleComissao.Parameters.NumComissao_ctrc)
        ' The key parameters come from the shared _ControleComissao.Parameters members rather than
        ' from CreateParameters.
        command.Parameters.Append(_ControleComissao.Parameters.NumVend_ctrc)
        ' The last of the five key parameters; any column added to the key must be appended here
        ' as well as handled in GetWherePrimaryKey.
        command.Parameters.Append(_ControleComissao.Parameters.Obra_ctrc)

        ' cria declaração
        command.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(command)

        ' DELETE statement
        command.CommandText &= "DELETE FROM [" + QuerySource + "] WHERE " + GetWherePrimaryKey()

        ' The command text is the output of CriaDeclaracaoParametros followed by the DELETE,
        ' because "&=" appends to it. The declaration text therefore precedes the DELETE in a
        ' single batch, and the WHERE clause comes from GetWherePrimaryKey.
        Return command

    End Function
    '-----------------------------------------------------------------------------------------------

#End Region

#Region " Fields "

#End Region

#Region " Where Clause "

    ''' <summary>
    ''' Lazily creates the WhereClause on first read and caches it, so every later read returns the
    ''' same object, bound to this entity through Me.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The clause object is created only when the field is still Nothing, so repeated reads
            ' do not build new ones.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

#End Region

#Region " Aggregate Clause "

    ''' <summary>
    ''' Same lazy pattern as Where: one AggregateClause per entity, created on first read and reused
    ''' after that.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' The clause is constructed with Me, so it is tied to this entity instance.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region

End Class
