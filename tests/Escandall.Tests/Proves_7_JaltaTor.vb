''' <summary>
''' JaltaTor's calls against the licence-server stand-in (it always refuses), and M_Proteccio's
''' encodings. No licence key is made.
''' </summary>
Public Class Proves_7_JaltaTor

    Public Sub Servidor_que_refusa()
        Dim Servei As JaltaTor.NS_JaltaTor.I_JaltaTor = New JaltaTor.NS_JaltaTor.C_JaltaTor
        ' Both licence calls must return Nothing, and Get_DataServer must return the text "sense
        ' connexio".
        Comprova(Servei.Get_Llicencia("A", "L", "C", "E", "G") Is Nothing, "no licence")
        Igual("sense connexio", Servei.Get_DataServer(), "no server date")
        Comprova(Servei.Llicencia_Actualitzar("A", "L", "C", "E", "G") Is Nothing, "no update")
    End Sub

    Public Sub Codificacio_i_B64plus_d_anada_i_tornada()
        ' Applying Codificacio twice with the same key must give back the original text.
        Dim Xifrat As String = M_Proteccio.Codificacio("text pla", "clau")
        Comprova(Xifrat <> "text pla", "encoded")
        Igual("text pla", M_Proteccio.Codificacio(Xifrat, "clau"), "decoded with the same key")
        ' The B64plus form is Base64 with "/" written as "_": "???" encodes to "Pz8/", which
        ' becomes "Pz8_". An empty string decodes to empty.
        Igual("Pz8_", M_Proteccio.StringToB64plus("???"), "slash as underscore")
        Igual("???", M_Proteccio.B64plusToString("Pz8_"), "back")
        Igual("", M_Proteccio.B64plusToString(""), "empty")
    End Sub

End Class
