Option Strict Off
Option Explicit On
''' <summary>
''' Start-up splash window. The start-up messages are shown on the main form (FormSplash), so this
''' form has no content; frmMain only closes it once loading is complete.
''' </summary>
Partial Public Class frmSplash
    Inherits System.Windows.Forms.Form

End Class
