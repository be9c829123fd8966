' Maps one table, which the join code names CustasProprietarioDivisaoApuracao, onto an ADO-backed
' entity. The entity both edits its loaded recordset and hands info objects to the base class for
' insert, update and delete. AddNew, Insert and Alter each pass through ValidaDados first, so a
' missing required value stops them before any row is touched, and both Delete overloads end in
' the info overload. The nested Parameters class builds one typed ADO parameter per column, and
' ColumnNames supplies the matching names; WhereClause, AggregateClause and JoinClause combine the
' two to put filters, aggregates and join conditions on the entity's Query or on a JoinParameter.
' Each clause caches one object per column and has a Reset or Clear that must empty its caches and
' the query's lists together, while JoinsProxy turns a join alias into a fresh JoinClause over the
' stored JoinParameter.
Imports System.Runtime.InteropServices

Imports UAUADODB

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _CustasProprietarioDivisaoApuracao 
	Inherits SqlClientEntity


#Region "Insert"
		''' <summary>
		''' Only the not-null checks run here. Any exception is rethrown unchanged to the caller of
		''' AddNew, Insert or Alter.
		''' </summary>
		Private Sub ValidaDados(objCustasProprietarioDivisaoApuracaoInfo As CustasProprietarioDivisaoApuracaoInfo)
			Try
				ValidaDadosNotNull(objCustasProprietarioDivisaoApuracaoInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub

        ''' <summary>
        ''' Both Delete overloads call this with the key before anything else, so any check placed
        ''' here runs ahead of both the database delete and the removal of the loaded row.
        ''' </summary>
        Private Sub ValidaDELETE(Num_cpda As Integer)
        End Sub
#End Region

#Region "ValidaDados"
		''' <summary>
		''' Only Obra_cpda and DataRecebimento_cpda are read from the info, so the other nine
		''' columns pass whatever they hold. Passing Nothing as the info itself fails with a
		''' NullReferenceException on the first property read, and the Catch below rethrows it.
		''' </summary>
		Private Sub ValidaDadosNotNull(objCustasProprietarioDivisaoApuracaoInfo As CustasProprietarioDivisaoApuracaoInfo)
			' Names of missing fields are collected so that one exception reports them all. If
			' both are missing the list is "Obra_cpda,DataRecebimento_cpda,", with the trailing
			' comma kept.
			Dim campos As String = ""
			
			Try
'INICIO ValidaDadosNotNull
'VB String
				If objCustasProprietarioDivisaoApuracaoInfo.Obra_cpda Is Nothing Then
					' Only Nothing counts as missing here. The length is not compared with the
					' size 5 that Parameters gives Obra_cpda.
					campos += "Obra_cpda,"
				End If

'VB DateTime
				If objCustasProprietarioDivisaoApuracaoInfo.DataRecebimento_cpda = "#12:00:00 AM#" Then
					campos += "DataRecebimento_cpda,"
				End If

				' These two checks are the only required-field rules. The exception is thrown only
				' when at least one name was collected.
				If campos <> "" Then
					' For example, an info with Obra_cpda Nothing and a date that passes the check
					' yields campos "Obra_cpda," alone, so the caller learns of every missing
					' field in one exception rather than one field per attempt.
					Throw New ExceptionValoresInvalidos("", campos)
				End If
'FIM ValidaDadosNotNull
			Catch ex As Exception
				Throw
			End Try
		End Sub
#End Region

#Region "AddNew"	
	''' <summary>
	''' Unlike Insert and Alter, which hand the info to the base class, this method works on the
	''' entity's own recordset. It makes either a matching loaded row or a new row current, then
	''' assigns each column through the entity's properties, so the values land on whichever row is
	''' current after the steps below.
	''' </summary>
	Public Overloads Sub AddNew(objCustasProprietarioDivisaoApuracaoInfo As CustasProprietarioDivisaoApuracaoInfo)
		Try
			ValidaDados(objCustasProprietarioDivisaoApuracaoInfo)

			' When rows are already loaded, a loaded row with the same key is reused and
			' overwritten instead of a new one being added. Calling AddNew twice for one key
			' therefore leaves a single row. When nothing is loaded there is nothing to search,
			' and a new row is always added.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objCustasProprietarioDivisaoApuracaoInfo)
				' After the search, EOF means no loaded row has the info's key, so a row is
				' appended; otherwise the found row is current and the assignments below overwrite
				' it.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Num_cpda is not copied because it is the identity column and the database fills it
			' on insert.
			Me.Empresa_cpda = objCustasProprietarioDivisaoApuracaoInfo.Empresa_cpda
			' Obra_cpda cannot be Nothing at this point, because ValidaDados, called above, throws
			' first in that case.
			Me.Obra_cpda = objCustasProprietarioDivisaoApuracaoInfo.Obra_cpda
			Me.NumVenda_cpda = objCustasProprietarioDivisaoApuracaoInfo.NumVenda_cpda
			Me.CodPesProprietario_cpda = objCustasProprietarioDivisaoApuracaoInfo.CodPesProprietario_cpda
			' The same holds for the date: a value that failed the required check never reaches
			' this line.
			Me.DataRecebimento_cpda = objCustasProprietarioDivisaoApuracaoInfo.DataRecebimento_cpda
			Me.ValBaseImpostoTotal_cpda = objCustasProprietarioDivisaoApuracaoInfo.ValBaseImpostoTotal_cpda
			Me.ValImpostoRetidoTotal_cpda = objCustasProprietarioDivisaoApuracaoInfo.ValImpostoRetidoTotal_cpda
			' These three columns accept null. The null state of the info is carried over, so a
			' null in the info does not become zero here.
			If objCustasProprietarioDivisaoApuracaoInfo.IsColumnNull(objCustasProprietarioDivisaoApuracaoInfo.ColumnNames().EmpresaNf_cpda) Then
				Me.SetColumnNull(objCustasProprietarioDivisaoApuracaoInfo.ColumnNames().EmpresaNf_cpda)
			Else
				Me.EmpresaNf_cpda = objCustasProprietarioDivisaoApuracaoInfo.EmpresaNf_cpda
			End If
			If objCustasProprietarioDivisaoApuracaoInfo.IsColumnNull(objCustasProprietarioDivisaoApuracaoInfo.ColumnNames().NumNf_cpda) Then
				Me.SetColumnNull(objCustasProprietarioDivisaoApuracaoInfo.ColumnNames().NumNf_cpda)
			Else
				Me.NumNf_cpda = objCustasProprietarioDivisaoApuracaoInfo.NumNf_cpda
			End If
			If objCustasProprietarioDivisaoApuracaoInfo.IsColumnNull(objCustasProprietarioDivisaoApuracaoInfo.ColumnNames().NumRepasseRpp_cpda) Then
				Me.SetColumnNull(objCustasProprietarioDivisaoApuracaoInfo.ColumnNames().NumRepasseRpp_cpda)
			Else
				Me.NumRepasseRpp_cpda = objCustasProprietarioDivisaoApuracaoInfo.NumRepasseRpp_cpda
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the info, passes it to the base insert and returns the key read back from that
	''' same object. For example, if the base insert leaves 57 in Num_cpda, 57 is returned, and the
	''' caller's own info also reads 57, because ByVal passes the reference and both names point to
	''' one object.
	''' </summary>
	Public Function Insert(ByVal objCustasProprietarioDivisaoApuracaoInfo As CustasProprietarioDivisaoApuracaoInfo) As Integer
		Try
			' Validation comes before the base insert, so an info that fails the required checks
			' never reaches it.
			ValidaDados(objCustasProprietarioDivisaoApuracaoInfo)
			
			' The base insert receives the info object itself, which is why the key can be read
			' back from it on the return line.
			MyBase.Insert(objCustasProprietarioDivisaoApuracaoInfo)
			
			' Returns Num_cpda as held by the info after MyBase.Insert, since the key is produced
			' by the database.
			Return objCustasProprietarioDivisaoApuracaoInfo.Num_cpda
		Catch ex As Exception
			Throw
		End Try
	End Function
#End Region		

#Region "Alter"	
	''' <summary>
	''' Unlike Delete(info), no step here searches or edits the loaded recordset after the base
	''' call.
	''' </summary>
	Public Sub Alter(objCustasProprietarioDivisaoApuracaoInfo As CustasProprietarioDivisaoApuracaoInfo)
		Try
			ValidaDados(objCustasProprietarioDivisaoApuracaoInfo)
			
			' The same required-field checks as for insert run before the base update.
			MyBase.Alter(objCustasProprietarioDivisaoApuracaoInfo)
			
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region	

#Region "Delete"
	''' <summary>
	''' Wraps the key in a new info and delegates, so the database delete and the removal of the
	''' loaded row both happen in the info overload below.
	''' </summary>
	Public Sub Delete(ByVal Num_cpda As Integer)
		Try
			' ValidaDELETE runs here and again inside Delete(o) with the same key, so any check
			' added to it runs twice for each call made through this overload.
			ValidaDELETE(Num_cpda)
			
			' Only the key is set on this info, and Delete(info) reads nothing else from it.
			Dim o As New CustasProprietarioDivisaoApuracaoInfo()

			o.Num_cpda = Num_cpda
			
			' This resolves to the info overload because o is an info, not an Integer, so the call
			' does not recurse into this method.
			Delete(o)
			
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class and then, when rows are loaded, removes the matching loaded
	''' row while keeping the caller's cursor and filter. Only Num_cpda is read from the info, so a
	''' key-only info, as the Integer overload builds, is enough.
	''' </summary>
	Public Sub Delete(ByVal objCustasProprietarioDivisaoApuracaoInfo As CustasProprietarioDivisaoApuracaoInfo)
    
		Dim o As New CustasProprietarioDivisaoApuracao()

		' If MyBase.Delete throws, the Catch rethrows before any in-memory step, so the loaded
		' rows stay as they were.
		Try
			ValidaDELETE(objCustasProprietarioDivisaoApuracaoInfo.Num_cpda)
		
			' The database row is deleted first. The loaded copy is then removed below so the
			' in-memory recordset matches the table.
			MyBase.Delete(objCustasProprietarioDivisaoApuracaoInfo)
			
			' This step is skipped when nothing is loaded. Position and filter are saved before
			' FindByPrimaryKey, which moves the cursor, and restored afterwards so the caller
			' keeps the same current row and filter.
			If Me.RowCount <> 0 Then
				'Armazenando o endereço da linha atual e o filtro atual
				Me.ArmazenarPosicaoEFiltro()
				
				'Reposicionando para a linha a ser apagada
				Dim objFindCustasProprietarioDivisaoApuracaoInfo As New CustasProprietarioDivisaoApuracaoInfo()
				' A separate info holding only the key keeps the search independent of the other
				' values in the caller's info.
				objFindCustasProprietarioDivisaoApuracaoInfo.Num_cpda = objCustasProprietarioDivisaoApuracaoInfo.Num_cpda
				
				Me.FindByPrimaryKey(objFindCustasProprietarioDivisaoApuracaoInfo)
				
				'Apagando fisicamente o objeto
				If Not Me.DefaultView.EOF Then
					' If the key is not among the loaded rows, the recordset is left unchanged.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' Only the current row's change is accepted. Other pending changes in the
					' recordset are left as they were.
					AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				
				' Restaurando a linha atual e filtro
				Me.RestaurarPosicaoFiltro()
			End If
			
		Catch ex As Exception
			Throw
		End Try
        
	End Sub
#End Region

#Region "GetDataToInfo"
	''' <summary>
	''' Builds a new info from the current row. The values are copied, so the caller keeps a
	''' snapshot that does not follow later cursor moves or edits to the recordset.
	''' </summary>
	Public Function GetInfoData() As CustasProprietarioDivisaoApuracaoInfo 
		Dim objCustasProprietarioDivisaoApuracaoInfo As New CustasProprietarioDivisaoApuracaoInfo	
  
		' Fields are copied only when the recordset is at neither EOF nor BOF. With no
		' current row the returned info keeps its defaults.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
				
			' Unlike AddNew, the identity Num_cpda is copied here, so the returned info carries
			' the key and can be passed straight to Alter or Delete(info).
			objCustasProprietarioDivisaoApuracaoInfo.Num_cpda = Me.Num_cpda
			objCustasProprietarioDivisaoApuracaoInfo.Empresa_cpda = Me.Empresa_cpda
			objCustasProprietarioDivisaoApuracaoInfo.Obra_cpda = Me.Obra_cpda
			objCustasProprietarioDivisaoApuracaoInfo.NumVenda_cpda = Me.NumVenda_cpda
			objCustasProprietarioDivisaoApuracaoInfo.CodPesProprietario_cpda = Me.CodPesProprietario_cpda
			' No required check runs on this path, so the date comes back exactly as the row holds
			' it.
			objCustasProprietarioDivisaoApuracaoInfo.DataRecebimento_cpda = Me.DataRecebimento_cpda
			objCustasProprietarioDivisaoApuracaoInfo.ValBaseImpostoTotal_cpda = Me.ValBaseImpostoTotal_cpda
			objCustasProprietarioDivisaoApuracaoInfo.ValImpostoRetidoTotal_cpda = Me.ValImpostoRetidoTotal_cpda
			' A null in any of these three columns leaves the matching info property at its
			' default instead of calling the typed getter.
			If Not Me.IsColumnNull("EmpresaNf_cpda") Then
				objCustasProprietarioDivisaoApuracaoInfo.EmpresaNf_cpda = Me.EmpresaNf_cpda
			End If
			If Not Me.IsColumnNull("NumNf_cpda") Then
				objCustasProprietarioDivisaoApuracaoInfo.NumNf_cpda = Me.NumNf_cpda
			End If
			If Not Me.IsColumnNull("NumRepasseRpp_cpda") Then
				objCustasProprietarioDivisaoApuracaoInfo.NumRepasseRpp_cpda = Me.NumRepasseRpp_cpda
			End If
			

		End If   

		
		' A new object is returned every time, never Nothing, whether or not a row was current.
		Return objCustasProprietarioDivisaoApuracaoInfo
	End Function
#End Region


'INICIO Parameters
	<ComVisible(False)> _
	Public Class Parameters
	
		''' <summary>
		''' Each Get builds a fresh Parameter. Commands therefore never share parameter objects, and
		''' setting a value or direction on one, as the insert does for the key, does not touch
		''' another.
		''' </summary>
		Public Shared ReadOnly Property Num_cpda As Parameter
			Get
				' Every parameter name is the column name with an @ prefix. AddJoinCondition
				' depends on this: it strips the @ to recover the column, so @NumNf_cpda becomes
				' NumNf_cpda. Size 0 is passed for the fixed-width types; among these parameters
				' only Obra_cpda and the two money parameters carry sizes.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_cpda", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Empresa_cpda As Parameter
			Get
				' Empresa_cpda and EmpresaNf_cpda are the two SmallInt parameters, so their values
				' must fit in the range -32768 to 32767.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cpda", SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Obra_cpda As Parameter
			Get
                ' Obra_cpda is sent as VarChar with size 5.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_cpda", SqlDbType.VarChar, 5)
			End Get
		End Property
	
		Public Shared ReadOnly Property NumVenda_cpda As Parameter
			Get
				' NumVenda_cpda, CodPesProprietario_cpda, NumNf_cpda and NumRepasseRpp_cpda share
				' the Int shape of the key parameter, with size 0.
				Return UAUADODBUtil.CriaADODBAParameter("@NumVenda_cpda", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property CodPesProprietario_cpda As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPesProprietario_cpda", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property DataRecebimento_cpda As Parameter
			Get
                ' Where filters built from this parameter start with IgualA, which compares the
                ' full stored value, including the time of day.
                Return UAUADODBUtil.CriaADODBAParameter("@DataRecebimento_cpda", SqlDbType.DateTime, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property ValBaseImpostoTotal_cpda As Parameter
			Get
                ' The two money parameters use the ADO type adDouble with 18, 2, not a SqlDbType
                ' like the other parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseImpostoTotal_cpda", DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property
	
		Public Shared ReadOnly Property ValImpostoRetidoTotal_cpda As Parameter
			Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValImpostoRetidoTotal_cpda", DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property
	
		''' <summary>
		''' EmpresaNf_cpda, NumNf_cpda and NumRepasseRpp_cpda are the columns that AddNew and
		''' GetInfoData treat as nullable. Their parameters have the same shape as the required
		''' ones, so null handling happens in those callers, not here.
		''' </summary>
		Public Shared ReadOnly Property EmpresaNf_cpda As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaNf_cpda", SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property NumNf_cpda As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumNf_cpda", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property NumRepasseRpp_cpda As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumRepasseRpp_cpda", SqlDbType.Int, 0)
			End Get
		End Property
	End Class
'FIM Parameters


<ComClass()> _
Public Class CustasProprietarioDivisaoApuracaoColumnNames
		''' <summary>
		''' This class holds the same column names as ColumnNames, exposed as instance properties
		''' for COM callers. Keep both lists in step when a column is added or renamed.
		''' </summary>
		Public Sub New() 
		End Sub
		''' <summary>
		''' Each getter returns a literal equal to the ColumnNames constant of the same name, so a
		''' COM caller can pass the result anywhere the .NET code uses the constant.
		''' </summary>
		Public ReadOnly Property Num_cpda() As String
			Get
				Return "Num_cpda"
			End Get
		End Property
		Public ReadOnly Property Empresa_cpda() As String
			Get
				Return "Empresa_cpda"
			End Get
		End Property
		Public ReadOnly Property Obra_cpda() As String
			Get
				Return "Obra_cpda"
			End Get
		End Property
		Public ReadOnly Property NumVenda_cpda() As String
			Get
				Return "NumVenda_cpda"
			End Get
		End Property
		Public ReadOnly Property CodPesProprietario_cpda() As String
			Get
				Return "CodPesProprietario_cpda"
			End Get
		End Property
		Public ReadOnly Property DataRecebimento_cpda() As String
			Get
				Return "DataRecebimento_cpda"
			End Get
		End Property
		Public ReadOnly Property ValBaseImpostoTotal_cpda() As String
			Get
				Return "ValBaseImpostoTotal_cpda"
			End Get
		End Property
		Public ReadOnly Property ValImpostoRetidoTotal_cpda() As String
			Get
				Return "ValImpostoRetidoTotal_cpda"
			End Get
		End Property
		Public ReadOnly Property EmpresaNf_cpda() As String
			Get
				Return "EmpresaNf_cpda"
			End Get
		End Property
		Public ReadOnly Property NumNf_cpda() As String
			Get
				Return "NumNf_cpda"
			End Get
		End Property
		Public ReadOnly Property NumRepasseRpp_cpda() As String
			Get
				Return "NumRepasseRpp_cpda"
			End Get
		End Property
End Class

''' <summary>
''' Constant column names used by the key, identity, where, aggregate and join code in this class.
''' </summary>
<ComVisible(False)> _
Public Class ColumnNames
		''' <summary>
		''' These constants are the column names given to WhereParameter and AggregateParameter and
		''' the dictionary keys under which TearOffJoinParameter stores conditions. Changing one
		''' changes both the column those parameters name and the key of its join condition.
		''' </summary>
		Public Const Num_cpda As String = "Num_cpda"
		Public Const Empresa_cpda As String = "Empresa_cpda"
		Public Const Obra_cpda As String = "Obra_cpda"
		Public Const NumVenda_cpda As String = "NumVenda_cpda"
		Public Const CodPesProprietario_cpda As String = "CodPesProprietario_cpda"
		Public Const DataRecebimento_cpda As String = "DataRecebimento_cpda"
		Public Const ValBaseImpostoTotal_cpda As String = "ValBaseImpostoTotal_cpda"
		Public Const ValImpostoRetidoTotal_cpda As String = "ValImpostoRetidoTotal_cpda"
		Public Const EmpresaNf_cpda As String = "EmpresaNf_cpda"
		Public Const NumNf_cpda As String = "NumNf_cpda"
		Public Const NumRepasseRpp_cpda As String = "NumRepasseRpp_cpda"
End Class

End Class


Partial Public MustInherit Class _CustasProprietarioDivisaoApuracao
	Inherits SqlClientEntity
	''' <summary>
	''' There is one Field slot per column, and each slot is handed to GetField together with the
	''' column name.
	''' </summary>
	Private Class MyFields
        ''' <summary>
        ''' There are eleven slots, one per column, in the same order as ColumnNames and Parameters.
        ''' </summary>
        Public Property Num_cpda As Field

        Public Property Empresa_cpda As Field

        Public Property Obra_cpda As Field

        Public Property NumVenda_cpda As Field

        Public Property CodPesProprietario_cpda As Field

        Public Property DataRecebimento_cpda As Field

        Public Property ValBaseImpostoTotal_cpda As Field

        Public Property ValImpostoRetidoTotal_cpda As Field

        Public Property EmpresaNf_cpda As Field

        Public Property NumNf_cpda As Field

        Public Property NumRepasseRpp_cpda As Field

    End Class
End Class

Partial Public MustInherit Class _CustasProprietarioDivisaoApuracao
	Inherits SqlClientEntity

	''' <summary>
	''' Each column property caches one WhereParameter, so repeated reads of Where.X return and
	''' change the same filter. TearOff.X registers a new parameter on every read, which is how two
	''' conditions are put on one column.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause
	
		''' <summary>
		''' Nothing means no filter on Num_cpda has been made through this clause yet. The first
		''' read of the property below fills it, and WhereClauseReset sets it back.
		''' </summary>
		Private _Num_cpda_W As WhereParameter = Nothing
		Public ReadOnly Property Num_cpda() As WhereParameter
			Get
				If _Num_cpda_W Is Nothing Then
					' Going through TearOff means the cached object is the one already added to
					' the query, so later settings on it change the live filter rather than a
					' detached copy.
					_Num_cpda_W = TearOff.Num_cpda
				End If
				Return _Num_cpda_W
			End Get
		End Property
	
		Private _Empresa_cpda_W As WhereParameter = Nothing
		''' <summary>
		''' Reading Where.Empresa_cpda twice returns one object, so two settings made through
		''' separate reads edit a single filter rather than adding a second one.
		''' </summary>
		Public ReadOnly Property Empresa_cpda() As WhereParameter
			Get
				If _Empresa_cpda_W Is Nothing Then
					_Empresa_cpda_W = TearOff.Empresa_cpda
				End If
				Return _Empresa_cpda_W
			End Get
		End Property
	
		Private _Obra_cpda_W As WhereParameter = Nothing
		Public ReadOnly Property Obra_cpda() As WhereParameter
			Get
				If _Obra_cpda_W Is Nothing Then
					_Obra_cpda_W = TearOff.Obra_cpda
				End If
				Return _Obra_cpda_W
			End Get
		End Property
	
		Private _NumVenda_cpda_W As WhereParameter = Nothing
		Public ReadOnly Property NumVenda_cpda() As WhereParameter
			Get
				If _NumVenda_cpda_W Is Nothing Then
					_NumVenda_cpda_W = TearOff.NumVenda_cpda
				End If
				Return _NumVenda_cpda_W
			End Get
		End Property
	
		Private _CodPesProprietario_cpda_W As WhereParameter = Nothing
		Public ReadOnly Property CodPesProprietario_cpda() As WhereParameter
			Get
				If _CodPesProprietario_cpda_W Is Nothing Then
					_CodPesProprietario_cpda_W = TearOff.CodPesProprietario_cpda
				End If
				Return _CodPesProprietario_cpda_W
			End Get
		End Property
	
		Private _DataRecebimento_cpda_W As WhereParameter = Nothing
		Public ReadOnly Property DataRecebimento_cpda() As WhereParameter
			Get
				If _DataRecebimento_cpda_W Is Nothing Then
					_DataRecebimento_cpda_W = TearOff.DataRecebimento_cpda
				End If
				Return _DataRecebimento_cpda_W
			End Get
		End Property
	
		Private _ValBaseImpostoTotal_cpda_W As WhereParameter = Nothing
		Public ReadOnly Property ValBaseImpostoTotal_cpda() As WhereParameter
			Get
				If _ValBaseImpostoTotal_cpda_W Is Nothing Then
					_ValBaseImpostoTotal_cpda_W = TearOff.ValBaseImpostoTotal_cpda
				End If
				Return _ValBaseImpostoTotal_cpda_W
			End Get
		End Property
	
		Private _ValImpostoRetidoTotal_cpda_W As WhereParameter = Nothing
		Public ReadOnly Property ValImpostoRetidoTotal_cpda() As WhereParameter
			Get
				If _ValImpostoRetidoTotal_cpda_W Is Nothing Then
					_ValImpostoRetidoTotal_cpda_W = TearOff.ValImpostoRetidoTotal_cpda
				End If
				Return _ValImpostoRetidoTotal_cpda_W
			End Get
		End Property
	
		Private _EmpresaNf_cpda_W As WhereParameter = Nothing
		Public ReadOnly Property EmpresaNf_cpda() As WhereParameter
			Get
				If _EmpresaNf_cpda_W Is Nothing Then
					_EmpresaNf_cpda_W = TearOff.EmpresaNf_cpda
				End If
				Return _EmpresaNf_cpda_W
			End Get
		End Property
	
		Private _NumNf_cpda_W As WhereParameter = Nothing
		Public ReadOnly Property NumNf_cpda() As WhereParameter
			Get
				If _NumNf_cpda_W Is Nothing Then
					_NumNf_cpda_W = TearOff.NumNf_cpda
				End If
				Return _NumNf_cpda_W
			End Get
		End Property
	
		Private _NumRepasseRpp_cpda_W As WhereParameter = Nothing
		Public ReadOnly Property NumRepasseRpp_cpda() As WhereParameter
			Get
				If _NumRepasseRpp_cpda_W Is Nothing Then
					_NumRepasseRpp_cpda_W = TearOff.NumRepasseRpp_cpda
				End If
				Return _NumRepasseRpp_cpda_W
			End Get
		End Property

		''' <summary>
		''' The entity whose Query receives every where parameter. TearOffWhereParameter reads this
		''' private field through its _clause reference, which a nested class is allowed to do.
		''' </summary>
		Private _entity As BusinessEntity
		Public Sub New(entity As BusinessEntity)
				Me._entity = entity
		End Sub
				
		''' <summary>
		''' Created on first use and then kept, so every tear-off read goes through one object bound
		''' to this clause.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Private _clause as WhereClause
			''' <summary>
			''' The clause is stored so that each tear-off property can reach the entity through
			''' _clause._entity at the time it is read.
			''' </summary>
			Public Sub New(clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_cpda() As WhereParameter
				Get
					' Reading this property registers the parameter on the entity's query as a
					' side effect, with equality as the initial operand.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_cpda, Parameters.Num_cpda, WhereParameter.Operand.IgualA)
					' The filter is added before it is returned, so a read made only to inspect it
					' still leaves a condition on the query. For example, reading TearOff.Num_cpda
					' twice adds two equality conditions on Num_cpda.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Empresa_cpda() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_cpda, Parameters.Empresa_cpda, WhereParameter.Operand.IgualA)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Obra_cpda() As WhereParameter
				Get
					' Obra_cpda is the only text filter; its parameter is VarChar with size 5.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Obra_cpda, Parameters.Obra_cpda, WhereParameter.Operand.IgualA)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property NumVenda_cpda() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumVenda_cpda, Parameters.NumVenda_cpda, WhereParameter.Operand.IgualA)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property CodPesProprietario_cpda() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodPesProprietario_cpda, Parameters.CodPesProprietario_cpda, WhereParameter.Operand.IgualA)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DataRecebimento_cpda() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataRecebimento_cpda, Parameters.DataRecebimento_cpda, WhereParameter.Operand.IgualA)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property ValBaseImpostoTotal_cpda() As WhereParameter
				Get
					' The two money filters take the adDouble parameters with 18 and 2 from
					' Parameters, unlike every other column here.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValBaseImpostoTotal_cpda, Parameters.ValBaseImpostoTotal_cpda, WhereParameter.Operand.IgualA)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property ValImpostoRetidoTotal_cpda() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValImpostoRetidoTotal_cpda, Parameters.ValImpostoRetidoTotal_cpda, WhereParameter.Operand.IgualA)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property EmpresaNf_cpda() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.EmpresaNf_cpda, Parameters.EmpresaNf_cpda, WhereParameter.Operand.IgualA)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property NumNf_cpda() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumNf_cpda, Parameters.NumNf_cpda, WhereParameter.Operand.IgualA)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property NumRepasseRpp_cpda() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumRepasseRpp_cpda, Parameters.NumRepasseRpp_cpda, WhereParameter.Operand.IgualA)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property


			End Class
	
		''' <summary>
		''' Clearing the caches and flushing the query must go together. Clearing only the caches
		''' would leave old filters in the query. Flushing only would leave cached parameters that
		''' are no longer part of it.
		''' </summary>
		Public Sub WhereClauseReset()

			' Once the caches are Nothing, the next read of Where.X builds and registers a fresh
			' parameter rather than returning the old object.
			_Num_cpda_W = Nothing
			_Empresa_cpda_W = Nothing
			_Obra_cpda_W = Nothing
			_NumVenda_cpda_W = Nothing
			_CodPesProprietario_cpda_W = Nothing
			_DataRecebimento_cpda_W = Nothing
			_ValBaseImpostoTotal_cpda_W = Nothing
			_ValImpostoRetidoTotal_cpda_W = Nothing
			_EmpresaNf_cpda_W = Nothing
			_NumNf_cpda_W = Nothing
			_NumRepasseRpp_cpda_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
	End Class	


	''' <summary>
	''' Each column property caches one AggregateParameter. TearOff.X adds a new one to the query on
	''' every read.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		''' <summary>
		''' The aggregate clause works on the entity's Query like WhereClause does, but its tear-off
		''' adds through AddAggregateParameter and passes no query source.
		''' </summary>
		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity AS BusinessEntity
		
		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property
		
		
		''' <summary>
		''' Stays Nothing until the first read. AggregateClauseReset sets it back, so the next read
		''' adds a new aggregate parameter.
		''' </summary>
		Private _Num_cpda_W As AggregateParameter = Nothing
		Public ReadOnly Property Num_cpda() As AggregateParameter
			Get
				If _Num_cpda_W Is Nothing Then
					' The cached aggregate is the same object the tear-off added to the query, so
					' settings made on it later apply to that query entry.
					_Num_cpda_W = TearOff.Num_cpda
				End If
				Return _Num_cpda_W
			End Get
		End Property

		Private _Empresa_cpda_W As AggregateParameter = Nothing
		Public ReadOnly Property Empresa_cpda() As AggregateParameter
			Get
				If _Empresa_cpda_W Is Nothing Then
					_Empresa_cpda_W = TearOff.Empresa_cpda
				End If
				Return _Empresa_cpda_W
			End Get
		End Property

		Private _Obra_cpda_W As AggregateParameter = Nothing
		Public ReadOnly Property Obra_cpda() As AggregateParameter
			Get
				If _Obra_cpda_W Is Nothing Then
					_Obra_cpda_W = TearOff.Obra_cpda
				End If
				Return _Obra_cpda_W
			End Get
		End Property

		Private _NumVenda_cpda_W As AggregateParameter = Nothing
		Public ReadOnly Property NumVenda_cpda() As AggregateParameter
			Get
				If _NumVenda_cpda_W Is Nothing Then
					_NumVenda_cpda_W = TearOff.NumVenda_cpda
				End If
				Return _NumVenda_cpda_W
			End Get
		End Property

		Private _CodPesProprietario_cpda_W As AggregateParameter = Nothing
		Public ReadOnly Property CodPesProprietario_cpda() As AggregateParameter
			Get
				If _CodPesProprietario_cpda_W Is Nothing Then
					_CodPesProprietario_cpda_W = TearOff.CodPesProprietario_cpda
				End If
				Return _CodPesProprietario_cpda_W
			End Get
		End Property

		Private _DataRecebimento_cpda_W As AggregateParameter = Nothing
		Public ReadOnly Property DataRecebimento_cpda() As AggregateParameter
			Get
				If _DataRecebimento_cpda_W Is Nothing Then
					_DataRecebimento_cpda_W = TearOff.DataRecebimento_cpda
				End If
				Return _DataRecebimento_cpda_W
			End Get
		End Property

		Private _ValBaseImpostoTotal_cpda_W As AggregateParameter = Nothing
		Public ReadOnly Property ValBaseImpostoTotal_cpda() As AggregateParameter
			Get
				If _ValBaseImpostoTotal_cpda_W Is Nothing Then
					_ValBaseImpostoTotal_cpda_W = TearOff.ValBaseImpostoTotal_cpda
				End If
				Return _ValBaseImpostoTotal_cpda_W
			End Get
		End Property

		Private _ValImpostoRetidoTotal_cpda_W As AggregateParameter = Nothing
		Public ReadOnly Property ValImpostoRetidoTotal_cpda() As AggregateParameter
			Get
				If _ValImpostoRetidoTotal_cpda_W Is Nothing Then
					_ValImpostoRetidoTotal_cpda_W = TearOff.ValImpostoRetidoTotal_cpda
				End If
				Return _ValImpostoRetidoTotal_cpda_W
			End Get
		End Property

		Private _EmpresaNf_cpda_W As AggregateParameter = Nothing
		Public ReadOnly Property EmpresaNf_cpda() As AggregateParameter
			Get
				If _EmpresaNf_cpda_W Is Nothing Then
					_EmpresaNf_cpda_W = TearOff.EmpresaNf_cpda
				End If
				Return _EmpresaNf_cpda_W
			End Get
		End Property

		Private _NumNf_cpda_W As AggregateParameter = Nothing
		Public ReadOnly Property NumNf_cpda() As AggregateParameter
			Get
				If _NumNf_cpda_W Is Nothing Then
					_NumNf_cpda_W = TearOff.NumNf_cpda
				End If
				Return _NumNf_cpda_W
			End Get
		End Property

		Private _NumRepasseRpp_cpda_W As AggregateParameter = Nothing
		Public ReadOnly Property NumRepasseRpp_cpda() As AggregateParameter
			Get
				If _NumRepasseRpp_cpda_W Is Nothing Then
					_NumRepasseRpp_cpda_W = TearOff.NumRepasseRpp_cpda
				End If
				Return _NumRepasseRpp_cpda_W
			End Get
		End Property


		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Private _clause as AggregateClause

				Public ReadOnly Property Num_cpda() As AggregateParameter
					Get
						' Unlike the where tear-off, no operand is given, only the column name and
						' a fresh typed parameter.
						Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_cpda, Parameters.Num_cpda)
						Me._clause._entity.Query.AddAggregateParameter(aggParam)
						Return aggParam
					End Get
				End Property

				Public ReadOnly Property Empresa_cpda() As AggregateParameter
					Get
						Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cpda, Parameters.Empresa_cpda)
						Me._clause._entity.Query.AddAggregateParameter(aggParam)
						Return aggParam
					End Get
				End Property

				Public ReadOnly Property Obra_cpda() As AggregateParameter
					Get
						Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Obra_cpda, Parameters.Obra_cpda)
						Me._clause._entity.Query.AddAggregateParameter(aggParam)
						Return aggParam
					End Get
				End Property

				Public ReadOnly Property NumVenda_cpda() As AggregateParameter
					Get
						Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumVenda_cpda, Parameters.NumVenda_cpda)
						Me._clause._entity.Query.AddAggregateParameter(aggParam)
						Return aggParam
					End Get
				End Property

				Public ReadOnly Property CodPesProprietario_cpda() As AggregateParameter
					Get
						Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodPesProprietario_cpda, Parameters.CodPesProprietario_cpda)
						Me._clause._entity.Query.AddAggregateParameter(aggParam)
						Return aggParam
					End Get
				End Property

				Public ReadOnly Property DataRecebimento_cpda() As AggregateParameter
					Get
						Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataRecebimento_cpda, Parameters.DataRecebimento_cpda)
						Me._clause._entity.Query.AddAggregateParameter(aggParam)
						Return aggParam
					End Get
				End Property

				Public ReadOnly Property ValBaseImpostoTotal_cpda() As AggregateParameter
					Get
						Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ValBaseImpostoTotal_cpda, Parameters.ValBaseImpostoTotal_cpda)
						' Each read adds another entry, so reading
						' TearOff.ValBaseImpostoTotal_cpda twice puts two aggregates on that
						' column.
						Me._clause._entity.Query.AddAggregateParameter(aggParam)
						Return aggParam
					End Get
				End Property

				Public ReadOnly Property ValImpostoRetidoTotal_cpda() As AggregateParameter
					Get
						Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ValImpostoRetidoTotal_cpda, Parameters.ValImpostoRetidoTotal_cpda)
						Me._clause._entity.Query.AddAggregateParameter(aggParam)
						Return aggParam
					End Get
				End Property

				Public ReadOnly Property EmpresaNf_cpda() As AggregateParameter
					Get
						Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaNf_cpda, Parameters.EmpresaNf_cpda)
						Me._clause._entity.Query.AddAggregateParameter(aggParam)
						Return aggParam
					End Get
				End Property

				Public ReadOnly Property NumNf_cpda() As AggregateParameter
					Get
						Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumNf_cpda, Parameters.NumNf_cpda)
						Me._clause._entity.Query.AddAggregateParameter(aggParam)
						Return aggParam
					End Get
				End Property

				Public ReadOnly Property NumRepasseRpp_cpda() As AggregateParameter
					Get
						Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumRepasseRpp_cpda, Parameters.NumRepasseRpp_cpda)
						Me._clause._entity.Query.AddAggregateParameter(aggParam)
						Return aggParam
					End Get
				End Property


		End Class
	
		''' <summary>
		''' As with the where reset, the cached parameters and the query's aggregate list are
		''' cleared together so they stay in step.
		''' </summary>
		Public Sub AggregateClauseReset()

		' These fields share names with WhereClause's but are this class's AggregateParameter
		' caches, so clearing them leaves the where filters alone.
		_Num_cpda_W = Nothing
		_Empresa_cpda_W = Nothing
		_Obra_cpda_W = Nothing
		_NumVenda_cpda_W = Nothing
		_CodPesProprietario_cpda_W = Nothing
		_DataRecebimento_cpda_W = Nothing
		_ValBaseImpostoTotal_cpda_W = Nothing
		_ValImpostoRetidoTotal_cpda_W = Nothing
		_EmpresaNf_cpda_W = Nothing
		_NumNf_cpda_W = Nothing
		_NumRepasseRpp_cpda_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
	End Class	


	<ComVisible(False)> _
	Public Class JoinClause

       ''' <summary>
       ''' The one JoinParameter this wrapper edits. Its JoinConditions dictionary is shared by
       ''' AddJoinCondition, the tear-off and every cached property, so each sees the conditions the
       ''' others add.
       ''' </summary>
       Private _joinparameter as JoinParameter
		Public Sub New(JParameter As JoinParameter)
				Me._joinparameter = JParameter
		End Sub
		
		Private _tearOff As TearOffJoinParameter
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off works on the same JoinParameter as this clause, so conditions
					' it adds are seen by both.
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
		
		''' <summary>
		''' Result columns added here come from the joined table.
		''' </summary>
		Public Sub AddResultColumn(ColumnName as String)
		    ' The change is made on the JoinParameter, not on this wrapper, so it outlives the
		    ' wrapper that JoinsProxy builds on each call.
		    _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Join conditions are cleared separately, by ClearJoinConditions.
		''' </summary>
		Public Sub ClearResultColumn()
		    _joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

        ''' <summary>
        ''' Protected, so only a derived class can call it. The dictionary and all eleven cached
        ''' fields are cleared together; clearing only the dictionary would leave cached properties
        ''' returning conditions that are no longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_cpda_J = Nothing
            _Empresa_cpda_J = Nothing
            _Obra_cpda_J = Nothing
            _NumVenda_cpda_J = Nothing
            _CodPesProprietario_cpda_J = Nothing
            _DataRecebimento_cpda_J = Nothing
            _ValBaseImpostoTotal_cpda_J = Nothing
            _ValImpostoRetidoTotal_cpda_J = Nothing
            _EmpresaNf_cpda_J = Nothing
            _NumNf_cpda_J = Nothing
            _NumRepasseRpp_cpda_J = Nothing

        End Sub

        ''' <summary>
        ''' With no FromJoinClause the source is the bare column name; otherwise it is
        ''' "[alias].[column]", for example "[v].[NumVenda_cpda]" for alias v. If a condition with
        ''' the same source already exists, it is returned instead of a second one being added.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _CustasProprietarioDivisaoApuracao.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As DAL.WhereParameter.Operand = WhereParameter.Operand.IgualA) As JoinCondition

            ' CampoOrigem becomes the dictionary key, so it decides whether a call adds a
            ' condition or reuses one.
            Dim CampoOrigem As String
            Dim jc As JoinCondition

            If (FromJoinClause Is Nothing) Then
                ' With no FromJoinClause the key is the bare column name, for example @Obra_cpda
                ' gives Obra_cpda, which is the same key the tear-off uses.
                ' AddJoinCondition(Nothing, Parameters.Obra_cpda) and TearOff.Obra_cpda therefore
                ' return one shared condition, whichever is called first.
                CampoOrigem = ColumnParameter.Name.Replace("@", "")
            Else
                CampoOrigem = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' Conditions are keyed by the source text, so the same column reached through two
            ' aliases gives two separate conditions.
            If _joinparameter.JoinConditions.ContainsKey(CampoOrigem) Then
                ' The Operand argument is used only for a new condition. An existing condition
                ' keeps its operand, even if a different one is passed now.
                jc = _joinparameter.JoinConditions.Item(CampoOrigem)
            Else
                ' The last argument is Nothing here, while the tear-off passes the table name. A
                ' condition first created through the tear-off keeps that name when this method
                ' later returns it.
                jc = New JoinCondition(CampoOrigem, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc

        End Function

		Private _Num_cpda_J As JoinCondition = Nothing
		Public ReadOnly Property Num_cpda() As JoinCondition
			Get
				If _Num_cpda_J Is Nothing Then
					' After ClearJoinConditions resets this field, the next read goes through the
					' tear-off again and finds or creates the dictionary entry anew.
					_Num_cpda_J = TearOff.Num_cpda
				End If
				Return _Num_cpda_J
			End Get
		End Property
	
		Private _Empresa_cpda_J As JoinCondition = Nothing
		Public ReadOnly Property Empresa_cpda() As JoinCondition
			Get
				If _Empresa_cpda_J Is Nothing Then
					_Empresa_cpda_J = TearOff.Empresa_cpda
				End If
				Return _Empresa_cpda_J
			End Get
		End Property
	
		Private _Obra_cpda_J As JoinCondition = Nothing
		Public ReadOnly Property Obra_cpda() As JoinCondition
			Get
				If _Obra_cpda_J Is Nothing Then
					_Obra_cpda_J = TearOff.Obra_cpda
				End If
				Return _Obra_cpda_J
			End Get
		End Property
	
		Private _NumVenda_cpda_J As JoinCondition = Nothing
		Public ReadOnly Property NumVenda_cpda() As JoinCondition
			Get
				If _NumVenda_cpda_J Is Nothing Then
					_NumVenda_cpda_J = TearOff.NumVenda_cpda
				End If
				Return _NumVenda_cpda_J
			End Get
		End Property
	
		Private _CodPesProprietario_cpda_J As JoinCondition = Nothing
		Public ReadOnly Property CodPesProprietario_cpda() As JoinCondition
			Get
				If _CodPesProprietario_cpda_J Is Nothing Then
					_CodPesProprietario_cpda_J = TearOff.CodPesProprietario_cpda
				End If
				Return _CodPesProprietario_cpda_J
			End Get
		End Property
	
		Private _DataRecebimento_cpda_J As JoinCondition = Nothing
		Public ReadOnly Property DataRecebimento_cpda() As JoinCondition
			Get
				If _DataRecebimento_cpda_J Is Nothing Then
					_DataRecebimento_cpda_J = TearOff.DataRecebimento_cpda
				End If
				Return _DataRecebimento_cpda_J
			End Get
		End Property
	
		Private _ValBaseImpostoTotal_cpda_J As JoinCondition = Nothing
		Public ReadOnly Property ValBaseImpostoTotal_cpda() As JoinCondition
			Get
				If _ValBaseImpostoTotal_cpda_J Is Nothing Then
					_ValBaseImpostoTotal_cpda_J = TearOff.ValBaseImpostoTotal_cpda
				End If
				Return _ValBaseImpostoTotal_cpda_J
			End Get
		End Property
	
		Private _ValImpostoRetidoTotal_cpda_J As JoinCondition = Nothing
		Public ReadOnly Property ValImpostoRetidoTotal_cpda() As JoinCondition
			Get
				If _ValImpostoRetidoTotal_cpda_J Is Nothing Then
					_ValImpostoRetidoTotal_cpda_J = TearOff.ValImpostoRetidoTotal_cpda
				End If
				Return _ValImpostoRetidoTotal_cpda_J
			End Get
		End Property
	
		Private _EmpresaNf_cpda_J As JoinCondition = Nothing
		Public ReadOnly Property EmpresaNf_cpda() As JoinCondition
			Get
				If _EmpresaNf_cpda_J Is Nothing Then
					_EmpresaNf_cpda_J = TearOff.EmpresaNf_cpda
				End If
				Return _EmpresaNf_cpda_J
			End Get
		End Property
	
		Private _NumNf_cpda_J As JoinCondition = Nothing
		Public ReadOnly Property NumNf_cpda() As JoinCondition
			Get
				If _NumNf_cpda_J Is Nothing Then
					_NumNf_cpda_J = TearOff.NumNf_cpda
				End If
				Return _NumNf_cpda_J
			End Get
		End Property
	
		Private _NumRepasseRpp_cpda_J As JoinCondition = Nothing
		Public ReadOnly Property NumRepasseRpp_cpda() As JoinCondition
			Get
				If _NumRepasseRpp_cpda_J Is Nothing Then
					_NumRepasseRpp_cpda_J = TearOff.NumRepasseRpp_cpda
				End If
				Return _NumRepasseRpp_cpda_J
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			''' <summary>
			''' The tear-off holds the JoinParameter itself rather than the JoinClause, so it works
			''' on the same conditions whether or not the wrapper's caches are filled.
			''' </summary>
			Public Sub New(clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Private _clause as JoinParameter
	
			Public ReadOnly Property Num_cpda() As JoinCondition
				Get
                    Dim jc As JoinCondition
                    ' Conditions here are keyed by the bare column name. A second read reuses the
                    ' stored condition instead of adding a duplicate.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_cpda) Then
                        jc = _clause.JoinConditions.Item(ColumnNames.Num_cpda)
                    Else
						' The last argument carries this table's name as the owner of the column.
						jc = New JoinCondition(ColumnNames.Num_cpda, Parameters.Num_cpda, "", WhereParameter.Operand.IgualA, False, Nothing, "CustasProprietarioDivisaoApuracao")
                        _clause.AddJoinCondition(jc)
                    End If
						
					Return jc
				End Get
			End Property

			Public ReadOnly Property Empresa_cpda() As JoinCondition
				Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cpda) Then
                        jc = _clause.JoinConditions.Item(ColumnNames.Empresa_cpda)
                    Else
						jc = New JoinCondition(ColumnNames.Empresa_cpda, Parameters.Empresa_cpda, "", WhereParameter.Operand.IgualA, False, Nothing, "CustasProprietarioDivisaoApuracao")
                        _clause.AddJoinCondition(jc)
                    End If
						
					Return jc
				End Get
			End Property

			Public ReadOnly Property Obra_cpda() As JoinCondition
				Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_cpda) Then
                        jc = _clause.JoinConditions.Item(ColumnNames.Obra_cpda)
                    Else
						' Like every property here, the condition starts with IgualA, is keyed by
						' the bare column name and names this table as its owner.
						jc = New JoinCondition(ColumnNames.Obra_cpda, Parameters.Obra_cpda, "", WhereParameter.Operand.IgualA, False, Nothing, "CustasProprietarioDivisaoApuracao")
                        _clause.AddJoinCondition(jc)
                    End If
						
					Return jc
				End Get
			End Property

			Public ReadOnly Property NumVenda_cpda() As JoinCondition
				Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumVenda_cpda) Then
                        jc = _clause.JoinConditions.Item(ColumnNames.NumVenda_cpda)
                    Else
						jc = New JoinCondition(ColumnNames.NumVenda_cpda, Parameters.NumVenda_cpda, "", WhereParameter.Operand.IgualA, False, Nothing, "CustasProprietarioDivisaoApuracao")
                        _clause.AddJoinCondition(jc)
                    End If
						
					Return jc
				End Get
			End Property

			Public ReadOnly Property CodPesProprietario_cpda() As JoinCondition
				Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodPesProprietario_cpda) Then
                        jc = _clause.JoinConditions.Item(ColumnNames.CodPesProprietario_cpda)
                    Else
						jc = New JoinCondition(ColumnNames.CodPesProprietario_cpda, Parameters.CodPesProprietario_cpda, "", WhereParameter.Operand.IgualA, False, Nothing, "CustasProprietarioDivisaoApuracao")
                        _clause.AddJoinCondition(jc)
                    End If
						
					Return jc
				End Get
			End Property

			Public ReadOnly Property DataRecebimento_cpda() As JoinCondition
				Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataRecebimento_cpda) Then
                        jc = _clause.JoinConditions.Item(ColumnNames.DataRecebimento_cpda)
                    Else
						jc = New JoinCondition(ColumnNames.DataRecebimento_cpda, Parameters.DataRecebimento_cpda, "", WhereParameter.Operand.IgualA, False, Nothing, "CustasProprietarioDivisaoApuracao")
                        _clause.AddJoinCondition(jc)
                    End If
						
					Return jc
				End Get
			End Property

			Public ReadOnly Property ValBaseImpostoTotal_cpda() As JoinCondition
				Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValBaseImpostoTotal_cpda) Then
                        jc = _clause.JoinConditions.Item(ColumnNames.ValBaseImpostoTotal_cpda)
                    Else
						jc = New JoinCondition(ColumnNames.ValBaseImpostoTotal_cpda, Parameters.ValBaseImpostoTotal_cpda, "", WhereParameter.Operand.IgualA, False, Nothing, "CustasProprietarioDivisaoApuracao")
                        _clause.AddJoinCondition(jc)
                    End If
						
					Return jc
				End Get
			End Property

			Public ReadOnly Property ValImpostoRetidoTotal_cpda() As JoinCondition
				Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValImpostoRetidoTotal_cpda) Then
                        jc = _clause.JoinConditions.Item(ColumnNames.ValImpostoRetidoTotal_cpda)
                    Else
						jc = New JoinCondition(ColumnNames.ValImpostoRetidoTotal_cpda, Parameters.ValImpostoRetidoTotal_cpda, "", WhereParameter.Operand.IgualA, False, Nothing, "CustasProprietarioDivisaoApuracao")
                        _clause.AddJoinCondition(jc)
                    End If
						
					Return jc
				End Get
			End Property

			Public ReadOnly Property EmpresaNf_cpda() As JoinCondition
				Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaNf_cpda) Then
                        jc = _clause.JoinConditions.Item(ColumnNames.EmpresaNf_cpda)
                    Else
						jc = New JoinCondition(ColumnNames.EmpresaNf_cpda, Parameters.EmpresaNf_cpda, "", WhereParameter.Operand.IgualA, False, Nothing, "CustasProprietarioDivisaoApuracao")
                        _clause.AddJoinCondition(jc)
                    End If
						
					Return jc
				End Get
			End Property

			Public ReadOnly Property NumNf_cpda() As JoinCondition
				Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumNf_cpda) Then
                        jc = _clause.JoinConditions.Item(ColumnNames.NumNf_cpda)
                    Else
						jc = New JoinCondition(ColumnNames.NumNf_cpda, Parameters.NumNf_cpda, "", WhereParameter.Operand.IgualA, False, Nothing, "CustasProprietarioDivisaoApuracao")
                        _clause.AddJoinCondition(jc)
                    End If
						
					Return jc
				End Get
			End Property

			Public ReadOnly Property NumRepasseRpp_cpda() As JoinCondition
				Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumRepasseRpp_cpda) Then
                        jc = _clause.JoinConditions.Item(ColumnNames.NumRepasseRpp_cpda)
                    Else
						jc = New JoinCondition(ColumnNames.NumRepasseRpp_cpda, Parameters.NumRepasseRpp_cpda, "", WhereParameter.Operand.IgualA, False, Nothing, "CustasProprietarioDivisaoApuracao")
                        _clause.AddJoinCondition(jc)
                    End If
						
					Return jc
				End Get
			End Property


		End Class
	
	End Class	


	<ComVisible(False)> _
	Public Class JoinsProxy
        Inherits ListJoinsParameter


		''' <summary>
		''' A new JoinClause wrapper is built on every call, and Nothing is returned for an unknown
		''' alias. The conditions live in the underlying JoinParameter, so they persist across
		''' calls, while the wrapper's cached properties do not.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
			Get
				' Contains guards the lookup, so an unknown alias returns Nothing rather than
				' reaching MyBase.Item. For example, proxy("v") gives a JoinClause only when a
				' join with alias v was registered.
				If Me.Contains(JoinedAlias) Then
					' Because this is the Default property, proxy(alias) calls it directly. The
					' new wrapper starts with empty caches, but its properties find existing
					' conditions through the shared dictionary.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				
				Return Nothing			
				
			End Get
		End Property



	End Class

End Class

'FIM  _CustasProprietarioDivisaoApuracao.vb
