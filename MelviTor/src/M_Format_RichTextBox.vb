''' <summary>
''' Toggles bold, italic and underline on a RichTextBox selection by rebuilding its font with a
''' combined FontStyle. It also toggles bullets, shifts indentation in 20-pixel steps, opens a font
''' dialog for the selection, and converts text between RTF and plain form through a temporary
''' control. Each style toggle reads the selection's current bold, italic and underline flags, keeps
''' the two it doesn't own, and flips its own.
''' </summary>
Public Module M_Format_RichTextBox

    ' Zona de Format ****************************************************************************

    ' Formatació de subratllat
    Public Sub Font_Underline(ByVal rtb As RichTextBox)
        Dim ft As System.Drawing.Font
        Dim negreta As Boolean
        Dim cursiva As Boolean
        Dim estil As Drawing.FontStyle

        ' SelectionFont is Nothing when the selection spans more than one font, so no style
        ' changes then.
        If rtb.SelectionFont Is Nothing Then
            'No passa res
        Else
            negreta = rtb.SelectionFont.Bold
            cursiva = rtb.SelectionFont.Italic
            ft = rtb.SelectionFont
            ' estil starts at zero, which is Regular, and each kept flag ORs in its bit. For
            ' example, a bold and underlined selection gives Bold, and the Underline bit is left
            ' out because it is already set, so underline turns off.
            If negreta Then
                estil = Drawing.FontStyle.Bold
            End If
            If cursiva Then
                estil = estil Or Drawing.FontStyle.Italic
            End If
            If Not rtb.SelectionFont.Underline Then
                estil = estil Or Drawing.FontStyle.Underline
            End If
            rtb.SelectionFont = New System.Drawing.Font(ft.FontFamily, ft.Size, estil)
        End If
    End Sub

    Public Sub Font_Bullets(ByVal rtb As RichTextBox)
        'Toggle bullets and indentation
        If rtb.SelectionBullet Then
            rtb.BulletIndent = 0
            rtb.SelectionBullet = False
        Else
            rtb.BulletIndent = 20
            rtb.SelectionBullet = True
        End If
    End Sub


    Public Sub Seleccionar_Font(ByVal rtb As RichTextBox, ByVal fd As FontDialog)
        If rtb.SelectionFont IsNot Nothing Then
            fd.Font = rtb.SelectionFont
        Else
            fd.Font = Nothing
        End If
        fd.ShowApply = True
        ' The selection's font changes only when the dialog returns OK.
        If fd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            rtb.SelectionFont = fd.Font
        End If
    End Sub


    ' Formatació de negreta
    Public Sub Font_Negreta(ByVal rtb As RichTextBox)
        Dim ft As System.Drawing.Font
        Dim subratllat, cursiva As Boolean
        If rtb.SelectionFont Is Nothing Then Exit Sub
        subratllat = rtb.SelectionFont.Underline
        cursiva = rtb.SelectionFont.Italic
        ft = rtb.SelectionFont
        Dim estil As Drawing.FontStyle
        If subratllat Then
            estil = Drawing.FontStyle.Underline
        End If
        If cursiva Then
            estil = estil Or Drawing.FontStyle.Italic
        End If
        If Not rtb.SelectionFont.Bold Then
            estil = estil Or Drawing.FontStyle.Bold
        End If
        rtb.SelectionFont = New System.Drawing.Font(ft.FontFamily, ft.Size, estil)
    End Sub


    ' Formatació de cursiva
    Public Sub Font_Italica(ByVal rtb As RichTextBox)
        Dim ft As Font
        Dim subratllat, negreta As Boolean
        If rtb.SelectionFont Is Nothing Then Exit Sub
        negreta = rtb.SelectionFont.Bold
        subratllat = rtb.SelectionFont.Underline
        ft = rtb.SelectionFont
        Dim estil As Drawing.FontStyle
        If negreta Then
            estil = Drawing.FontStyle.Bold
        End If
        If subratllat Then
            estil = estil Or Drawing.FontStyle.Underline
        End If
        If Not rtb.SelectionFont.Italic Then
            estil = estil Or Drawing.FontStyle.Italic
        End If
        rtb.SelectionFont = New System.Drawing.Font(ft.FontFamily, ft.Size, estil)
    End Sub


    ' Formatació de la indentació
    Public Sub Indentacio(ByVal rtb As RichTextBox, ByVal signe As Short)
        'Accions & Botons per  formatar, donar format a la  caixa rtb
        Dim indent As Integer
        indent = rtb.SelectionIndent
        ' signe steps the indent by 20 per unit. From 10, a signe of -1 gives -10, which is
        ' clamped to 0, and +1 gives 30.
        indent = indent + ((signe * 20))
        If indent >= 0 Then
            rtb.SelectionIndent = indent
        Else
            rtb.SelectionIndent = 0
        End If
    End Sub


    ' Processa el text pla amb format.
    Public Function PlainText(ByVal TEXTE As String) As String
        Dim rtb As New RichTextBox
        ' Setting Rtf parses the markup and throws ArgumentException if TEXTE isn't valid RTF.
        ' Reading Text then returns the content without formatting.
        rtb.Rtf = TEXTE
        PlainText = rtb.Text
        rtb.Dispose()
    End Function


    ' Processa el text pla amb format.
    Public Function RTFText(ByVal TEXTE As String) As String
        Dim rtb As New RichTextBox
        ' Setting plain text and reading Rtf wraps it in the control's default RTF header and
        ' font, the reverse of PlainText.
        rtb.Text = TEXTE
        RTFText = rtb.Rtf
        rtb.Dispose()
    End Function

End Module
