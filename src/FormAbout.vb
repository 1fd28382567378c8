''' <summary>
''' The About box. MenuItemAbout_Click fills Label4 and Label5 with the warnings in the chosen
''' language.
''' </summary>
Public Class FormAbout

End Class
