''' <summary>
''' The side pane that frmRecover docks to its right edge and fills with the selected message.
''' </summary>
Public Class frmQuickView

End Class
