' Opens and closes the program's two OLE DB connections: DL to a local database file in RutaLocal,
' and BD to the main database whose path is read from the INI file. Conectar runs its steps in a
' fixed order because ObrirDadesLocals needs RutaLocal and ObrirBBDD needs BBDD, and both are set
' by Llegir_Fitxer_INI. Other modules build commands on BD and attach TR to them.
Imports System.Data.OleDb


Public Module M_Connexio
    Public BBDD As String
    Public BD As New OleDbConnection
    Public DL As New OleDbConnection
    Public TR As OleDbTransaction

    Friend RutaLocal As String
    Friend Const INI = "escandall.ini"

    Public OFFLINE As Boolean = False

    ''' <summary>
    ''' Any failure sets OFFLINE, which makes Desconectar skip BD. DL is still closed there, because
    ''' its state is checked on its own.
    ''' </summary>
    Public Sub Conectar()
        Try
            Llegir_Fitxer_INI()
            ObrirDadesLocals()
            ObrirBBDD()
        Catch ex As Exception
            OFFLINE = True
        End Try
    End Sub

    Public Sub Desconectar()
        If DL.State <> ConnectionState.Closed Then
            TancarDadesLocals()
        End If

        If OFFLINE = False Then
            If BD.State <> ConnectionState.Closed Then
                TancarBBDD()
            End If
        End If
    End Sub

    Friend Sub Llegir_Fitxer_INI()
        Dim I As Short
        Dim LINIA(3) As String
        RutaLocal = "c:\welnoria_escandall\"

        ' Only the first line of the INI file is read, into LINIA(1), so that line must hold the
        ' main database path. A missing file throws up to Conectar.
        FileOpen(1, RutaLocal & INI, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
        Try
            For I = 1 To 1
                LINIA(I) = LineInput(1)
            Next
        Finally
            FileClose(1)
        End Try

        BBDD = LINIA(1)
    End Sub

    Friend Sub ObrirDadesLocals()
        DL = New OleDb.OleDbConnection
        DL.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Data Source=" & RutaLocal & "DadesLocals.mdb"
        DL.Open()
    End Sub

    Friend Sub ObrirBBDD()
        BD = New OleDb.OleDbConnection
        BD.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;Persist Security Info=False;Data Source=" & BBDD
        BD.Open()
    End Sub

    Friend Sub TancarDadesLocals()
        DL.Close()
        DL.Dispose()
    End Sub

    Friend Sub TancarBBDD()
        BD.Close()
        BD.Dispose()
    End Sub

End Module
