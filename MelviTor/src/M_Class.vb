Imports System.ComponentModel

Public Module M_Class
    Public Class Reg_CMB
        Private itemV As String = ""
        Private displayV As String = ""
        ''' <summary>
        ''' A ComboBox with no DisplayMember shows ToString, so the list shows DisplayValue while
        ''' ItemValue carries the code.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return displayV
        End Function
        Public Property ItemValue() As String
            Get
                Return itemV
            End Get
            Set(ByVal value As String)
                itemV = value
            End Set
        End Property

        Public Property DisplayValue() As String
            Get
                Return displayV
            End Get
            Set(ByVal value As String)
                displayV = value
            End Set
        End Property
    End Class


    <DefaultBindingProperty("Rtf")> _
    Friend Class MyRichTextBox
        Inherits RichTextBox

        Public Event RtfChanged As EventHandler
        ' This overrides the TextChanged Event to also raises
        ' the RtfChanged Event. When the Text is changed
        ' in this control, the backing field for Rtf is changed.
        ' As a result, any databinding on the Rtf Property updates
        ' correctly.
        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            ' The base handler runs first, so Rtf already holds the new text when RtfChanged
            ' fires. The name follows the PropertyChanged pattern that data binding listens for.
            OnRtfChanged(e)
        End Sub

        Protected Overridable Sub OnRtfChanged(ByVal e As EventArgs)
            RaiseEvent RtfChanged(Me, e)
        End Sub

        ' Hide the Text Property in the Property window
        ' Making the Text Property Browsable False effectively 
        ' hides the Rtf Property.
        <Browsable(False), _
         DesignerSerializationVisibilityAttribute _
             (DesignerSerializationVisibility.Hidden)> _
        Public Shadows Property Rtf() As String
            Get
                Return MyBase.Rtf
            End Get
            Set(ByVal Value As String)
                MyBase.Rtf = Value
            End Set
        End Property
    End Class


    ' AutoComplete Property Values
    Public Class MyCombo
        Inherits ComboBox

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            ' With the list limit on, a keystroke that matches no item is discarded.
            AutoComplete(e, True)
        End Sub

        Public Sub AutoComplete(ByVal e As KeyPressEventArgs, Optional ByVal blnLimitToList As Boolean = False)
            Dim strFindStr As String
            Dim intIdx As Integer = -1
            ' With the caret at position 0 or 1, backspace clears the whole text.
            If e.KeyChar = ControlChars.Back Then
                If Me.SelectionStart <= 1 Then
                    Me.Text = ""
                    Return
                End If

                If Me.SelectionLength = 0 Then
                    strFindStr = Me.Text.Substring(0, Me.Text.Length - 1)
                Else
                    ' Backspace removes the selected tail and the character before it. For
                    ' example, "Barcelona" with SelectionStart 3 searches "Ba".
                    strFindStr = Me.Text.Substring(0, Me.SelectionStart - 1)
                End If
            Else
                If Me.SelectionLength = 0 Then
                    ' The typed character goes in at the caret.
                    strFindStr = Me.Text.Insert(Me.SelectionStart, e.KeyChar)
                Else
                    ' The typed character replaces the selected, auto-completed tail.
                    strFindStr = Me.Text.Substring(0, Me.SelectionStart) & e.KeyChar
                End If
            End If

            ' Search the string in the Combo Box list.
            intIdx = Me.FindString(strFindStr)
            If intIdx <> -1 Then
                Me.SelectedText = ""
                Me.SelectedIndex = intIdx
                ' Selects the completed part so the next keystroke overwrites it. For example,
                ' typing "Bar" shows "Barcelona" with "celona" selected.
                Me.SelectionStart = strFindStr.Length
                Me.SelectionLength = Me.Text.Length

                ' The text is already set, so the default insertion of the key is suppressed.
                e.Handled = True
            Else
                If blnLimitToList = True Then
                    e.Handled = True
                Else
                    e.Handled = False
                End If
            End If
        End Sub
    End Class
End Module
