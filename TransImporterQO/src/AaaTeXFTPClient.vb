Option Strict Off
Option Explicit On
Namespace Global.AaaTeXFTPClient
    ''' <summary>
    ''' The maker's FTP client (only its calls the program makes): downloads one file from an FTP
    ''' host with System.Net.FtpWebRequest.
    ''' </summary>
    Public Class FTPClient
        Private ReadOnly mHost As String, mUser As String, mPW As String, mPassive As Boolean

        Public Sub New(ByVal pHost As String, ByVal pUser As String, ByVal pPW As String, ByVal pPassive As Boolean)
            mHost = pHost.TrimEnd("/"c)
            mUser = pUser
            mPW = pPW
            mPassive = pPassive
        End Sub

        ''' <summary>Copies pRemote (a path on the host) to the local file pLocal; False if pLocal exists and not pOverwrite.</summary>
        Public Function Download(ByVal pRemote As String, ByVal pLocal As String, ByVal pOverwrite As Boolean, ByVal pProgress As Object) As Boolean
            If Not pOverwrite AndAlso System.IO.File.Exists(pLocal) Then Return False
            Dim Req = CType(System.Net.WebRequest.Create(mHost & "/" & pRemote.TrimStart("/"c)), System.Net.FtpWebRequest)
            Req.Method = System.Net.WebRequestMethods.Ftp.DownloadFile
            Req.Credentials = New System.Net.NetworkCredential(mUser, mPW)
            Req.UsePassive = mPassive
            Using Resp = Req.GetResponse(), Src = Resp.GetResponseStream(), Dst = System.IO.File.Create(pLocal)
                Src.CopyTo(Dst)
            End Using
            Return True
        End Function
    End Class
End Namespace
