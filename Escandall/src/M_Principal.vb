Imports System.Data.OleDb

Imports Microsoft.Win32
Imports System.Management
Imports MelviTor.M_Connexio

Module M_Principal
    ''' <summary>
    ''' Passed as CODI_APLICACIO when the login looks up the stored licence in ZALTAREX.
    ''' </summary>
    Friend Const ProductId As String = "D337C819-9DA1-4329-B33E-089987190CD22"
    Public Sub Main()
        F_Principal.Tag = "1"
        Application.Run(F_Principal)
    End Sub
    ''' <summary>
    ''' Licence state filled by the login from the Gracia result array and then used by the
    ''' validation and connection routines.
    ''' </summary>
    Friend EquipId As String
    Friend MachineID As String
    Friend Llicencia_calc As String
    Friend Llicencia_loc As String
    Friend Gracia_calc As String
    Friend Gracia_loc As String
    Friend Dies_Gracia As Long
    Friend Consulta_loc As Date
    Friend Resultat_loc As Boolean
    Friend Llicencia_Acceptada As Boolean
    Friend Intents_loc As Integer
    '
    Public Form_Hello As Boolean = False
    '
    Friend MACaddress As String
    Friend DriveSerial As String
    Friend CPUId As String
    Friend Modus_En_Linia As Boolean
    '
    Public AZ_5333883349634344 As Long
    Friend Data_Server As Date
    '
    Function CarregarParametreConfigIdioma(ByVal PARAMETRE As String, ByVal IDIOMA As Integer) As String
        Dim SQL As String = ""
        Dim CMD As OleDbCommand = Nothing, REG As OleDbDataReader = Nothing
        Dim PARAMETRE_STR As String
        '
        PARAMETRE_STR = PARAMETRE & "." & Right("0" & IDIOMA, 2)
        SQL = "SELECT * FROM CONFIG WHERE PARAMETRE_CFG = ?"
        CMD = BD.CreateCommand()
        CMD.CommandText = SQL
        CMD.Parameters.AddWithValue("@PARAMETRE_CFG", PARAMETRE_STR)
        ' A module-level transaction, when open, must be attached, since OleDb rejects commands on
        ' a connection with a pending transaction that is not assigned.
        If TR IsNot Nothing Then CMD.Transaction = TR
        REG = CMD.ExecuteReader()
        Try
            If REG.Read Then
                Return REG("VALOR_CFG")
            Else
                Return ""
            End If
        Finally
            ' Finally runs after either Return, so the reader and command are released on every
            ' path once ExecuteReader succeeds.
            REG.Close()
            CMD.Dispose()
        End Try
        '
    End Function
End Module
