''' <summary>
''' List of the articles to choose from.
''' </summary>
Public Class F_ArtSel
    Inherits MelviTor.F_LlistaM

    Public Sub New()
        Me.Name = "F_ArtSel"
        Me.SQL = "SELECT * FROM ARTICLES ORDER BY CODI_ART"
    End Sub

    Protected Overrides Function Permis() As String
        Return MelviTor.M_Permisos.P_Articles
    End Function
End Class
