''' <summary>
''' List of the articles to choose from.
''' </summary>
Public Class F_ArtSel
    Inherits F_LlistaM

    Public Sub New()
        MyBase.New("F_ArtSel", "SELECT * FROM ARTICLES ORDER BY CODI_ART", Function() M_Permisos.P_Articles)
    End Sub
End Class
