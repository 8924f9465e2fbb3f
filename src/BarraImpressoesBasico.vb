''' <summary>
''' The program's print bar. The printouts belong to the rest of the program; this module only
''' places the bar.
''' </summary>
Public Class BarraImpressoesBasico
    Inherits Gizmox.WebGUI.Forms.UserControl
End Class
