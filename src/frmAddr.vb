''' <summary>
''' Shows the mailing address of the station looked up, for label printing.
''' </summary>
Public Class frmAddr
End Class
