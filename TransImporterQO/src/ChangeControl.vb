Option Strict Off
Option Explicit On

''' <summary>
''' Switches that change how row values are completed. DontChangeBlankTo1 keeps a blank sales line
''' quantity blank instead of making it 1 (default False: blank becomes 1).
''' </summary>
Module ChangeControl
    Public DontChangeBlankTo1 As Boolean = False
End Module
