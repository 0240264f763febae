' Shows a custom message box form, falls back to the standard message box when that form cannot
' load, and raises or lowers forms in the z-order. MyBox stores its arguments in module fields,
' shows frmBox modally or modelessly and returns the value held in CommonM.retB. SetWindowPos
' works on managed forms: it sets TopMost and, according to the flag bits, the location and size.
' SetWindowAlwaysOnTop and SetWindowNormal call it and then put back the form's saved size and
' place.
Imports Microsoft.VisualBasic.Compatibility

Module BoxM

    Public gTtle, gLbl As String
    Public gBtn As MsgBoxStyle
    Public gLft, gTp As Integer
    Public gBoxAR() As String
    Public Const conHwndTop As Short = 0
    Public Const conHwndBottom As Short = 1
    Public Const conHwndTopmost As Short = -1
    Public Const conHwndNoTopmost As Short = -2
    Public Const conSwpNoSize As Short = 1
    Public Const conSwpNoMove As Short = 2
    Public Const conSwpNoActivate As Short = &H10S
    Public Const conSwpShowWindow As Short = &H40S
    Public Const HWND_TOPMOST As Short = -1
    Public Const HWND_NORMAL As Short = -2
    Public bolDoDontAskAgain As Boolean
    Public OnTopNow As Boolean
    Public bolDontAskAgain As Boolean

    Public Function SetWindowPos(ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags_ As Integer) As Integer
        ' The window of the handle takes the z-order, place and size the Windows call would give it.
        Dim f As Control = Control.FromHandle(New IntPtr(hwnd))
        If f Is Nothing Then Return 0
        ' Any value other than HWND_TOPMOST clears TopMost, so HWND_NORMAL and conHwndNoTopmost
        ' both take the form off topmost.
        If TypeOf f Is Form Then CType(f, Form).TopMost = (hWndInsertAfter = HWND_TOPMOST)
        ' Flag bit 2 keeps the location and bit 1 keeps the size, so a flag value of 3 changes
        ' only TopMost.
        If (wFlags_ And conSwpNoMove) = 0 Then f.Location = New Point(x, y)
        If (wFlags_ And conSwpNoSize) = 0 Then f.Size = New Size(cx, cy)
        Return 1
    End Function

    Public Function MyBox(ByRef pLab As String, ByRef pBtns As MsgBoxStyle, ByRef pTtle As String, ByRef pTop As Integer, ByRef pLeft As Integer, ByRef gBoxAR() As String, Optional ByRef pDontAskAgain As Boolean = False, Optional ByRef pModal As Object = 1, Optional ByRef pAdvanced As Boolean = False) As MsgBoxResult

        ' The arguments stay in these module fields after the call returns.
        gLbl = pLab
        gBtn = pBtns
        gTtle = pTtle
        gLft = pLeft
        gTp = pTop
        bolDoDontAskAgain = pDontAskAgain

        ' When the dialog cannot load, this returns the button pressed in the standard message box.
        If frmBox.Logical_Form_Load = False Then
            MyBox = MsgBox(pLab, pBtns, pTtle)
            Exit Function
        End If
        With frmBox
            .lbl(0).Text = pLab

            If pModal Is Nothing Then
                frmBox.Show()
            ElseIf pModal = VB6.FormShowConstants.Modal Then
                frmBox.ShowDialog()
            Else
                frmBox.Show()
            End If
            ' With ShowDialog this is read after the form closes; with Show it is read at once,
            ' while the form is still open.
            MyBox = CommonM.retB 'ideally this should retun the bttn event variable.
            'on this form all btns exit the form.
        End With

    End Function

    Public Sub SetWindowAlwaysOnTop(ByRef pForm As Form)

        ' win api to dothings in the low level
        Dim ihgt, iwid As Integer
        Dim itop, ileft As Integer
        With pForm
            iwid = .Width
            ihgt = .Height
            itop = .Top
            ileft = .Left

            ' Flags of 0 let the call move and resize the form, so the size and place saved above
            ' are written back after it.
            SetWindowPos(.Handle.ToInt32, HWND_TOPMOST, .Top, .Left, 0, 0, 0)
            .Height = ihgt
            .Width = iwid
            .Top = itop
            .Left = ileft

        End With

    End Sub

    Public Sub SetWindowNormal(ByRef pForm As Form)

        ' win api to dothings in the low level
        Dim ihgt, iwid As Integer
        Dim itop, ileft As Integer
        With pForm
            iwid = .Width
            ihgt = .Height
            itop = .Top
            ileft = .Left

            ' Same save-and-restore pattern, here clearing TopMost.
            SetWindowPos(.Handle.ToInt32, HWND_NORMAL, .Top, .Left, 0, 0, 0)
            .Height = ihgt
            .Width = iwid
            .Top = itop
            .Left = ileft
        End With

    End Sub
End Module
