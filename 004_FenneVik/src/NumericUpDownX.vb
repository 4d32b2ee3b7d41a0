''' <summary>
''' Up-down box of frmDBViewer (record number): a NumericUpDown whose mouse and key events reach
''' the form's handlers.
''' </summary>
Public Class NumericUpDownX
    Inherits NumericUpDown
End Class
