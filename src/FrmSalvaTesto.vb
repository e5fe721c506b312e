''' <summary>
''' A form of the larger program that nothing here opens; the note's close and click code names it.
''' </summary>
Public Class FrmSalvaTesto
    Inherits System.Windows.Forms.Form
End Class
