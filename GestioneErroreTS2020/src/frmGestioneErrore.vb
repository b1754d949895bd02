''' <summary>
''' The error dialog of clsGestioneErrore: Si answers Yes, No (shown or hidden by the caller) and
''' closing the window answer otherwise.
''' </summary>
Public Class frmGestioneErrore

End Class
