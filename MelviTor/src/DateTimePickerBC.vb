''' <summary>
''' The DateTimePicker that M_Forms colours while it has the focus.
''' </summary>
Public Class DateTimePickerBC
    Inherits DateTimePicker
End Class
