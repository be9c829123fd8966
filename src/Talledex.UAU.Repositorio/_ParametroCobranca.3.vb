' Maps one parameter-row record (the *_pcb columns) between a ParametroCobrancaInfo object and the
' loaded row set that this abstract class gets from SqlClientEntity. AddNew and GetInfoData copy
' every column in both directions, and they treat the same columns as nullable. Insert and Alter
' run ValidaDados and then hand the info to the base class. The Delete overloads run ValidaDELETE,
' delete through the base class, and then remove the same key from the loaded rows while keeping
' the caller's position and filter. The nested Parameters and ParametroCobrancaColumnNames classes
' supply SQL parameter definitions and column-name strings for the same column set.
Partial Public MustInherit Class _ParametroCobranca
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Fills a row in the loaded set from the info rather than writing to the database directly. It
    ''' reuses the row that already holds the info's primary key, or appends a new row when none is
    ''' found, so calling it twice with the same key updates one row instead of making two.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objParametroCobrancaInfo As ParametroCobrancaInfo)
        Try
            ' Validation runs before any row is touched, so an exception from ValidaDados leaves
            ' the loaded set exactly as it was.
            ValidaDados(objParametroCobrancaInfo)

            ' With no rows loaded there is nothing to match against, so the key lookup is skipped
            ' and a new row is appended at once.
            If RowCount = 0 Then
                MyBase.AddNew()
            Else
                ' FindByPrimaryKey positions DefaultView on the row with this Empresa_pcb and
                ' Num_pcb. For example, with rows for (1, 10) and (1, 11) loaded, an info for (1,
                ' 11) lands on the existing row and EOF is false, so no row is added; an info for
                ' (1, 12) leaves the view at EOF and a new row is appended.
                FindByPrimaryKey(objParametroCobrancaInfo)
                If Me.DefaultView.EOF Then MyBase.AddNew()
            End If

            ' The key columns are written unconditionally, which is harmless on a found row
            ' because they already hold these values.
            Empresa_pcb = objParametroCobrancaInfo.Empresa_pcb
            Num_pcb = objParametroCobrancaInfo.Num_pcb
            ' Nullable columns follow one pattern: when the info marks the column null, the row
            ' column is set to null explicitly; otherwise the value is copied. Copying a null info
            ' value straight into the typed property is what this check avoids, and it also clears
            ' a value left over in a reused row.
            If objParametroCobrancaInfo.IsColumnNull(objParametroCobrancaInfo.ColumnNames.Anexos_pcb) Then
                SetColumnNull(objParametroCobrancaInfo.ColumnNames.Anexos_pcb)
            Else
                Anexos_pcb = objParametroCobrancaInfo.Anexos_pcb
            End If
            ' Descr_pcb, ContaBanco_pcb, AtInat_pcb, UsrCad_pcb, DataCad_pcb and the bit flags
            ' other than UsarIntermediarioDigital_pcb are copied without a null check, so the info
            ' must carry a value for each of them.
            Descr_pcb = objParametroCobrancaInfo.Descr_pcb
            If objParametroCobrancaInfo.IsColumnNull(objParametroCobrancaInfo.ColumnNames.NumeroBanco_pcb) Then
                SetColumnNull(objParametroCobrancaInfo.ColumnNames.NumeroBanco_pcb)
            Else
                NumeroBanco_pcb = objParametroCobrancaInfo.NumeroBanco_pcb
            End If
            ContaBanco_pcb = objParametroCobrancaInfo.ContaBanco_pcb
            AtInat_pcb = objParametroCobrancaInfo.AtInat_pcb
            If objParametroCobrancaInfo.IsColumnNull(objParametroCobrancaInfo.ColumnNames.BancoCbc_pcb) Then
                SetColumnNull(objParametroCobrancaInfo.ColumnNames.BancoCbc_pcb)
            Else
                BancoCbc_pcb = objParametroCobrancaInfo.BancoCbc_pcb
            End If
            If objParametroCobrancaInfo.IsColumnNull(objParametroCobrancaInfo.ColumnNames.TipoCobrancaCbc_pcb) Then
                SetColumnNull(objParametroCobrancaInfo.ColumnNames.TipoCobrancaCbc_pcb)
            Else
                TipoCobrancaCbc_pcb = objParametroCobrancaInfo.TipoCobrancaCbc_pcb
            End If
            If objParametroCobrancaInfo.IsColumnNull(objParametroCobrancaInfo.ColumnNames.CarteiraCbc_pcb) Then
                SetColumnNull(objParametroCobrancaInfo.ColumnNames.CarteiraCbc_pcb)
            Else
                CarteiraCbc_pcb = objParametroCobrancaInfo.CarteiraCbc_pcb
            End If
            ' UsrCad_pcb and DataCad_pcb come from the info as given; nothing here stamps the
            ' current user or date.
            UsrCad_pcb = objParametroCobrancaInfo.UsrCad_pcb
            DataCad_pcb = objParametroCobrancaInfo.DataCad_pcb
            CobCompartilhada_pcb = objParametroCobrancaInfo.CobCompartilhada_pcb
            If objParametroCobrancaInfo.IsColumnNull(objParametroCobrancaInfo.ColumnNames.Config01_pcb) Then
                SetColumnNull(objParametroCobrancaInfo.ColumnNames.Config01_pcb)
            Else
                Config01_pcb = objParametroCobrancaInfo.Config01_pcb
            End If
            If objParametroCobrancaInfo.IsColumnNull(objParametroCobrancaInfo.ColumnNames.Config02_pcb) Then
                SetColumnNull(objParametroCobrancaInfo.ColumnNames.Config02_pcb)
            Else
                Config02_pcb = objParametroCobrancaInfo.Config02_pcb
            End If
            If objParametroCobrancaInfo.IsColumnNull(objParametroCobrancaInfo.ColumnNames.Config03_pcb) Then
                SetColumnNull(objParametroCobrancaInfo.ColumnNames.Config03_pcb)
            Else
                Config03_pcb = objParametroCobrancaInfo.Config03_pcb
            End If
            If objParametroCobrancaInfo.IsColumnNull(objParametroCobrancaInfo.ColumnNames.Config04_pcb) Then
                SetColumnNull(objParametroCobrancaInfo.ColumnNames.Config04_pcb)
            Else
                Config04_pcb = objParametroCobrancaInfo.Config04_pcb
            End If
            If objParametroCobrancaInfo.IsColumnNull(objParametroCobrancaInfo.ColumnNames.Config05_pcb) Then
                SetColumnNull(objParametroCobrancaInfo.ColumnNames.Config05_pcb)
            Else
                Config05_pcb = objParametroCobrancaInfo.Config05_pcb
            End If
            If objParametroCobrancaInfo.IsColumnNull(objParametroCobrancaInfo.ColumnNames.Config06_pcb) Then
                SetColumnNull(objParametroCobrancaInfo.ColumnNames.Config06_pcb)
            Else
                Config06_pcb = objParametroCobrancaInfo.Config06_pcb
            End If
            If objParametroCobrancaInfo.IsColumnNull(objParametroCobrancaInfo.ColumnNames.Config07_pcb) Then
                SetColumnNull(objParametroCobrancaInfo.ColumnNames.Config07_pcb)
            Else
                Config07_pcb = objParametroCobrancaInfo.Config07_pcb
            End If
            If objParametroCobrancaInfo.IsColumnNull(objParametroCobrancaInfo.ColumnNames.Config08_pcb) Then
                SetColumnNull(objParametroCobrancaInfo.ColumnNames.Config08_pcb)
            Else
                Config08_pcb = objParametroCobrancaInfo.Config08_pcb
            End If
            GeraArqAux_pcb = objParametroCobrancaInfo.GeraArqAux_pcb
            ImprimirBoleto_pcb = objParametroCobrancaInfo.ImprimirBoleto_pcb
            ' The message-number columns, the remittance columns and the later Config columns use
            ' the same null-or-copy pattern as the earlier nullable ones.
            If objParametroCobrancaInfo.IsColumnNull(objParametroCobrancaInfo.ColumnNames.NumMensMbl_pcb) Then
                SetColumnNull(objParametroCobrancaInfo.ColumnNames.NumMensMbl_pcb)
            Else
                NumMensMbl_pcb = objParametroCobrancaInfo.NumMensMbl_pcb
            End If
            If objParametroCobrancaInfo.IsColumnNull(objParametroCobrancaInfo.ColumnNames.NumMensImpMbl_pcb) Then
                SetColumnNull(objParametroCobrancaInfo.ColumnNames.NumMensImpMbl_pcb)
            Else
                NumMensImpMbl_pcb = objParametroCobrancaInfo.NumMensImpMbl_pcb
            End If
            If objParametroCobrancaInfo.IsColumnNull(objParametroCobrancaInfo.ColumnNames.EmpAlterRemessa_pcb) Then
                SetColumnNull(objParametroCobrancaInfo.ColumnNames.EmpAlterRemessa_pcb)
            Else
                EmpAlterRemessa_pcb = objParametroCobrancaInfo.EmpAlterRemessa_pcb
            End If
            If objParametroCobrancaInfo.IsColumnNull(objParametroCobrancaInfo.ColumnNames.CedenteRemessa_pcb) Then
                SetColumnNull(objParametroCobrancaInfo.ColumnNames.CedenteRemessa_pcb)
            Else
                CedenteRemessa_pcb = objParametroCobrancaInfo.CedenteRemessa_pcb
            End If
            If objParametroCobrancaInfo.IsColumnNull(objParametroCobrancaInfo.ColumnNames.Config09_pcb) Then
                SetColumnNull(objParametroCobrancaInfo.ColumnNames.Config09_pcb)
            Else
                Config09_pcb = objParametroCobrancaInfo.Config09_pcb
            End If
            If objParametroCobrancaInfo.IsColumnNull(objParametroCobrancaInfo.ColumnNames.Config10_pcb) Then
                SetColumnNull(objParametroCobrancaInfo.ColumnNames.Config10_pcb)
            Else
                Config10_pcb = objParametroCobrancaInfo.Config10_pcb
            End If
            If objParametroCobrancaInfo.IsColumnNull(objParametroCobrancaInfo.ColumnNames.Config11_pcb) Then
                SetColumnNull(objParametroCobrancaInfo.ColumnNames.Config11_pcb)
            Else
                Config11_pcb = objParametroCobrancaInfo.Config11_pcb
            End If
            If objParametroCobrancaInfo.IsColumnNull(objParametroCobrancaInfo.ColumnNames.Config12_pcb) Then
                SetColumnNull(objParametroCobrancaInfo.ColumnNames.Config12_pcb)
            Else
                Config12_pcb = objParametroCobrancaInfo.Config12_pcb
            End If
            ' UsarIntermediarioDigital_pcb is the only bit column handled as nullable;
            ' BoletoHibrido_pcb below is copied directly.
            If objParametroCobrancaInfo.IsColumnNull(objParametroCobrancaInfo.ColumnNames.UsarIntermediarioDigital_pcb) Then
                SetColumnNull(objParametroCobrancaInfo.ColumnNames.UsarIntermediarioDigital_pcb)
            Else
                UsarIntermediarioDigital_pcb = objParametroCobrancaInfo.UsarIntermediarioDigital_pcb
            End If
            BoletoHibrido_pcb = objParametroCobrancaInfo.BoletoHibrido_pcb

        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace, so callers
            ' see the failure from ValidaDados or the base class unchanged.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info and then passes it to the base Insert; the loaded row set is not touched
    ''' here.
    ''' </summary>
    Public Sub Insert(ByVal objParametroCobrancaInfo As ParametroCobrancaInfo)

        Try
            ValidaDados(objParametroCobrancaInfo)
            ' Only reached when ValidaDados returns without throwing.
            MyBase.Insert(objParametroCobrancaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert, validation first and then the base Alter, with no change to the loaded
    ''' rows.
    ''' </summary>
    Public Sub Alter(ByVal objParametroCobrancaInfo As ParametroCobrancaInfo)

        Try
            ValidaDados(objParametroCobrancaInfo)
            MyBase.Alter(objParametroCobrancaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Key-only entry point: the parameter types Int16 and Int32 match the SmallInt and Int
    ''' parameter definitions for Empresa_pcb and Num_pcb.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_pcb As Int16, ByVal Num_pcb As Int32)

        Try
            ValidaDELETE(Empresa_pcb, Num_pcb)
            ' Only the two key properties are set; every other property keeps its default, and the
            ' overload below reads nothing but the key.
            Dim objParametroCobrancaInfo As New ParametroCobrancaInfo
            objParametroCobrancaInfo.Empresa_pcb = Empresa_pcb
            objParametroCobrancaInfo.Num_pcb = Num_pcb
            ' Routes into the info overload, which runs ValidaDELETE again with the same key
            ' before deleting.
            Delete(objParametroCobrancaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the record through the base class and then drops the matching row from the loaded
    ''' set, so the in-memory data does not keep showing a record that was removed.
    ''' </summary>
    Public Sub Delete(ByVal objParametroCobrancaInfo As ParametroCobrancaInfo)

        Dim registro As New ParametroCobranca

        Try
            ' A failing ValidaDELETE throws before the base Delete runs, so neither the database
            ' nor the loaded rows change.
            ValidaDELETE(objParametroCobrancaInfo.Empresa_pcb, objParametroCobrancaInfo.Num_pcb)

            ' The base delete comes first; if it throws, the code below never runs and the loaded
            ' row stays in place.
            MyBase.Delete(objParametroCobrancaInfo)

            ' With no rows loaded there is nothing to keep in sync, so the search and the position
            ' bookkeeping are skipped.
            If Not Me.RowCount = 0 Then 'Se não estiver vazio
                ' FindByPrimaryKey moves the view's current position, so the position and filter
                ' are saved first and restored after the removal; without this the caller would
                ' find the cursor on a different row.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh key-only info is used for the search so that only Empresa_pcb and
                ' Num_pcb drive the lookup.
                Dim objParametroCobrancaInfoDelete As New ParametroCobrancaInfo
                objParametroCobrancaInfoDelete.Empresa_pcb = objParametroCobrancaInfo.Empresa_pcb
                objParametroCobrancaInfoDelete.Num_pcb = objParametroCobrancaInfo.Num_pcb
                Me.FindByPrimaryKey(objParametroCobrancaInfoDelete)
                ' EOF after the search means this key is not among the loaded rows, which is a
                ' normal case and not an error.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    ' The deletion is accepted immediately, so the removed row does not linger as
                    ' a pending change for a later save to act on again.
                    Me.AcceptChanges()
                End If
                ' Runs only inside the non-empty branch, matching the single
                ' ArmazenarPosicaoEFiltro call above.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new info from the current row. Fields are copied only when there is a current row,
    ''' that is, when the view is at neither BOF nor EOF; otherwise an info with only default values
    ''' is returned.
    ''' </summary>
    Public Function GetInfoData() As ParametroCobrancaInfo

        Dim objParametroCobrancaInfo As New ParametroCobrancaInfo

        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' The key columns and the non-nullable columns are read without a null check,
            ' mirroring the columns AddNew copies directly.
            objParametroCobrancaInfo.Empresa_pcb = Empresa_pcb
            objParametroCobrancaInfo.Num_pcb = Num_pcb
            ' For a null column the info property is not assigned and keeps its default.
            ' Column names here are literal strings, so renaming a column means changing these as
            ' well as ParametroCobrancaColumnNames.
            If Not IsColumnNull("Anexos_pcb") Then
                objParametroCobrancaInfo.Anexos_pcb = Anexos_pcb
            End If
            ' A null in one of these columns would surface from its typed property rather than
            ' being skipped, because only the nullable set is guarded.
            objParametroCobrancaInfo.Descr_pcb = Descr_pcb
            If Not IsColumnNull("NumeroBanco_pcb") Then
                objParametroCobrancaInfo.NumeroBanco_pcb = NumeroBanco_pcb
            End If
            objParametroCobrancaInfo.ContaBanco_pcb = ContaBanco_pcb
            objParametroCobrancaInfo.AtInat_pcb = AtInat_pcb
            If Not IsColumnNull("BancoCbc_pcb") Then
                objParametroCobrancaInfo.BancoCbc_pcb = BancoCbc_pcb
            End If
            If Not IsColumnNull("TipoCobrancaCbc_pcb") Then
                objParametroCobrancaInfo.TipoCobrancaCbc_pcb = TipoCobrancaCbc_pcb
            End If
            If Not IsColumnNull("CarteiraCbc_pcb") Then
                objParametroCobrancaInfo.CarteiraCbc_pcb = CarteiraCbc_pcb
            End If
            objParametroCobrancaInfo.UsrCad_pcb = UsrCad_pcb
            objParametroCobrancaInfo.DataCad_pcb = DataCad_pcb
            objParametroCobrancaInfo.CobCompartilhada_pcb = CobCompartilhada_pcb
            If Not IsColumnNull("Config01_pcb") Then
                objParametroCobrancaInfo.Config01_pcb = Config01_pcb
            End If
            If Not IsColumnNull("Config02_pcb") Then
                objParametroCobrancaInfo.Config02_pcb = Config02_pcb
            End If
            If Not IsColumnNull("Config03_pcb") Then
                objParametroCobrancaInfo.Config03_pcb = Config03_pcb
            End If
            If Not IsColumnNull("Config04_pcb") Then
                objParametroCobrancaInfo.Config04_pcb = Config04_pcb
            End If
            If Not IsColumnNull("Config05_pcb") Then
                objParametroCobrancaInfo.Config05_pcb = Config05_pcb
            End If
            If Not IsColumnNull("Config06_pcb") Then
                objParametroCobrancaInfo.Config06_pcb = Config06_pcb
            End If
            If Not IsColumnNull("Config07_pcb") Then
                objParametroCobrancaInfo.Config07_pcb = Config07_pcb
            End If
            If Not IsColumnNull("Config08_pcb") Then
                objParametroCobrancaInfo.Config08_pcb = Config08_pcb
            End If
            objParametroCobrancaInfo.GeraArqAux_pcb = GeraArqAux_pcb
            objParametroCobrancaInfo.ImprimirBoleto_pcb = ImprimirBoleto_pcb
            If Not IsColumnNull("NumMensMbl_pcb") Then
                objParametroCobrancaInfo.NumMensMbl_pcb = NumMensMbl_pcb
            End If
            If Not IsColumnNull("NumMensImpMbl_pcb") Then
                objParametroCobrancaInfo.NumMensImpMbl_pcb = NumMensImpMbl_pcb
            End If
            If Not IsColumnNull("EmpAlterRemessa_pcb") Then
                objParametroCobrancaInfo.EmpAlterRemessa_pcb = EmpAlterRemessa_pcb
            End If
            If Not IsColumnNull("CedenteRemessa_pcb") Then
                objParametroCobrancaInfo.CedenteRemessa_pcb = CedenteRemessa_pcb
            End If
            If Not IsColumnNull("Config09_pcb") Then
                objParametroCobrancaInfo.Config09_pcb = Config09_pcb
            End If
            If Not IsColumnNull("Config10_pcb") Then
                objParametroCobrancaInfo.Config10_pcb = Config10_pcb
            End If
            If Not IsColumnNull("Config11_pcb") Then
                objParametroCobrancaInfo.Config11_pcb = Config11_pcb
            End If
            If Not IsColumnNull("Config12_pcb") Then
                objParametroCobrancaInfo.Config12_pcb = Config12_pcb
            End If
            If Not IsColumnNull("UsarIntermediarioDigital_pcb") Then
                objParametroCobrancaInfo.UsarIntermediarioDigital_pcb = UsarIntermediarioDigital_pcb
            End If
            ' The last copied column; any new column added to the table needs a matching line here
            ' and in AddNew, or it will not survive the trip between row and info.
            objParametroCobrancaInfo.BoletoHibrido_pcb = BoletoHibrido_pcb
        End If

        Return objParametroCobrancaInfo
    End Function

    ''' <summary>
    ''' Each shared property builds a fresh parameter definition on every access from three values:
    ''' the column name prefixed with @, its SqlDbType and a size. Fixed-width types pass size 0 and
    ''' VarChar columns pass their length. The attribute keeps this nested class hidden from COM
    ''' callers.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' The key parameters: Empresa_pcb as SmallInt and Num_pcb as Int, the same widths as the
        ''' Int16 and Int32 arguments taken by the key-only Delete.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_pcb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_pcb", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_pcb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_pcb", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_pcb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_pcb", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_pcb() As UAUADODB.Parameter
            Get
                ' Size 100 is the VarChar length for Descr_pcb; a longer description would not fit
                ' a parameter declared this way, so this value and the column width must change
                ' together.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descr_pcb", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property NumeroBanco_pcb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumeroBanco_pcb", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ContaBanco_pcb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ContaBanco_pcb", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_pcb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AtInat_pcb", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property BancoCbc_pcb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@BancoCbc_pcb", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoCobrancaCbc_pcb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoCobrancaCbc_pcb", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CarteiraCbc_pcb() As UAUADODB.Parameter
            Get
                ' CarteiraCbc_pcb is declared as VarChar with length 6, so a value such as a
                ' 6-character wallet code fits exactly, while a 7-character one exceeds the
                ' declared size.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CarteiraCbc_pcb", SqlDbType.VarChar, 6)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_pcb() As UAUADODB.Parameter
            Get
                ' UsrCad_pcb allows 8 characters.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_pcb", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_pcb() As UAUADODB.Parameter
            Get
                ' DateTime is fixed width, so its size argument is 0 like the numeric and bit
                ' parameters.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_pcb", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobCompartilhada_pcb() As UAUADODB.Parameter
            Get
                ' Bit parameters carry the boolean flags; CobCompartilhada_pcb, GeraArqAux_pcb,
                ' ImprimirBoleto_pcb, UsarIntermediarioDigital_pcb and BoletoHibrido_pcb are all
                ' declared this way.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CobCompartilhada_pcb", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Config01_pcb() As UAUADODB.Parameter
            Get
                ' Config01_pcb through Config12_pcb all share the type VarChar and the length 500,
                ' so a change to one of these columns normally means editing all twelve
                ' definitions.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Config01_pcb", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property Config02_pcb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Config02_pcb", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property Config03_pcb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Config03_pcb", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property Config04_pcb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Config04_pcb", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property Config05_pcb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Config05_pcb", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property Config06_pcb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Config06_pcb", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property Config07_pcb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Config07_pcb", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property Config08_pcb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Config08_pcb", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property GeraArqAux_pcb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@GeraArqAux_pcb", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ImprimirBoleto_pcb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ImprimirBoleto_pcb", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumMensMbl_pcb() As UAUADODB.Parameter
            Get
                ' The two message-number parameters are TinyInt, whose range of 0 to 255 bounds
                ' the values these columns can take.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumMensMbl_pcb", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumMensImpMbl_pcb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumMensImpMbl_pcb", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpAlterRemessa_pcb() As UAUADODB.Parameter
            Get
                ' EmpAlterRemessa_pcb is SmallInt, the same type as the Empresa_pcb key parameter.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpAlterRemessa_pcb", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CedenteRemessa_pcb() As UAUADODB.Parameter
            Get
                ' CedenteRemessa_pcb is the only VarChar here with length 150.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CedenteRemessa_pcb", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property Config09_pcb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Config09_pcb", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property Config10_pcb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Config10_pcb", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property Config11_pcb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Config11_pcb", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property Config12_pcb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Config12_pcb", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property UsarIntermediarioDigital_pcb() As UAUADODB.Parameter
            Get
                ' Declared as Bit like the other flags, although AddNew and GetInfoData treat this
                ' column as nullable and BoletoHibrido_pcb as not nullable.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsarIntermediarioDigital_pcb", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property BoletoHibrido_pcb() As UAUADODB.Parameter
            Get
                ' The final parameter mirrors the last column copied by AddNew and GetInfoData,
                ' keeping the three column lists in the same order.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@BoletoHibrido_pcb", SqlDbType.Bit, 0)
            End Get
        End Property
    End Class

    <ComClass()> _
    Partial Public Class ParametroCobrancaColumnNames

        ''' <summary>
        ''' Each property returns its own name as the column string, the same text as the matching
        ''' Parameters entry without the @ prefix. The ComClass attribute exposes these properties
        ''' to COM callers, so renaming one also changes what those callers see.
        ''' </summary>
        Public ReadOnly Property Empresa_pcb() As String
            Get
                Return "Empresa_pcb"
            End Get
        End Property

        Public ReadOnly Property Num_pcb() As String
            Get
                Return "Num_pcb"
            End Get
        End Property

        ''' <summary>
        ''' Anexos_pcb begins the nullable columns that AddNew and GetInfoData check before copying.
        ''' </summary>
        Public ReadOnly Property Anexos_pcb() As String
            Get
                Return "Anexos_pcb"
            End Get
        End Property

        Public ReadOnly Property Descr_pcb() As String
            Get
                Return "Descr_pcb"
            End Get
        End Property

        Public ReadOnly Property NumeroBanco_pcb() As String
            Get
                Return "NumeroBanco_pcb"
            End Get
        End Property

        Public ReadOnly Property ContaBanco_pcb() As String
            Get
                Return "ContaBanco_pcb"
            End Get
        End Property

        Public ReadOnly Property AtInat_pcb() As String
            Get
                Return "AtInat_pcb"
            End Get
        End Property

        Public ReadOnly Property BancoCbc_pcb() As String
            Get
                Return "BancoCbc_pcb"
            End Get
        End Property

        Public ReadOnly Property TipoCobrancaCbc_pcb() As String
            Get
                Return "TipoCobrancaCbc_pcb"
            End Get
        End Property

        Public ReadOnly Property CarteiraCbc_pcb() As String
            Get
                Return "CarteiraCbc_pcb"
            End Get
        End Property

        Public ReadOnly Property UsrCad_pcb() As String
            Get
                Return "UsrCad_pcb"
            End Get
        End Property

        Public ReadOnly Property DataCad_pcb() As String
            Get
                Return "DataCad_pcb"
            End Get
        End Property

        Public ReadOnly Property CobCompartilhada_pcb() As String
            Get
                Return "CobCompartilhada_pcb"
            End Get
        End Property

        ''' <summary>
        ''' The Config column names follow a two-digit numbering, 01 through 12, split into two runs
        ''' by the columns between Config08_pcb and Config09_pcb.
        ''' </summary>
        Public ReadOnly Property Config01_pcb() As String
            Get
                Return "Config01_pcb"
            End Get
        End Property

        Public ReadOnly Property Config02_pcb() As String
            Get
                Return "Config02_pcb"
            End Get
        End Property

        Public ReadOnly Property Config03_pcb() As String
            Get
                Return "Config03_pcb"
            End Get
        End Property

        Public ReadOnly Property Config04_pcb() As String
            Get
                Return "Config04_pcb"
            End Get
        End Property

        Public ReadOnly Property Config05_pcb() As String
            Get
                Return "Config05_pcb"
            End Get
        End Property

        Public ReadOnly Property Config06_pcb() As String
            Get
                Return "Config06_pcb"
            End Get
        End Property

        Public ReadOnly Property Config07_pcb() As String
            Get
                Return "Config07_pcb"
            End Get
        End Property

        Public ReadOnly Property Config08_pcb() As String
            Get
                Return "Config08_pcb"
            End Get
        End Property

        Public ReadOnly Property GeraArqAux_pcb() As String
            Get
                Return "GeraArqAux_pcb"
            End Get
        End Property

        Public ReadOnly Property ImprimirBoleto_pcb() As String
            Get
                Return "ImprimirBoleto_pcb"
            End Get
        End Property

        Public ReadOnly Property NumMensMbl_pcb() As String
            Get
                Return "NumMensMbl_pcb"
            End Get
        End Property

        Public ReadOnly Property NumMensImpMbl_pcb() As String
            Get
                Return "NumMensImpMbl_pcb"
            End Get
        End Property

        Public ReadOnly Property EmpAlterRemessa_pcb() As String
            Get
                Return "EmpAlterRemessa_pcb"
            End Get
        End Property

        Public ReadOnly Property CedenteRemessa_pcb() As String
            Get
                Return "CedenteRemessa_pcb"
            End Get
        End Property

        Public ReadOnly Property Config09_pcb() As String
            Get
                Return "Config09_pcb"
            End Get
        End Property

        Public ReadOnly Property Config10_pcb() As String
            Get
                Return "Config10_pcb"
            End Get
        End Property

        Public ReadOnly Property Config11_pcb() As String
            Get
                Return "Config11_pcb"
            End Get
        End Property

        Public ReadOnly Property Config12_pcb() As String
            Get
                Return "Config12_pcb"
            End Get
        End Property

        ''' <summary>
        ''' This string is passed to IsColumnNull and SetColumnNull for the one nullable bit column,
        ''' so a mismatch with the real column name would break the null handling for that flag.
        ''' </summary>
        Public ReadOnly Property UsarIntermediarioDigital_pcb() As String
            Get
                Return "UsarIntermediarioDigital_pcb"
            End Get
        End Property

        Public ReadOnly Property BoletoHibrido_pcb() As String
            Get
                ' The last name in the list, matching the last parameter and the last field copied
                ' by AddNew and GetInfoData.
                Return "BoletoHibrido_pcb"
            End Get
        End Property
    End Class
End Class
