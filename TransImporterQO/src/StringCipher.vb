Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

''' <summary>
''' Encrypts strings with Rijndael in CBC mode under a key derived from a passphrase, and carries
''' the ciphertext as Base64. Encrypt and Decrypt must share the passphrase, IV and derivation
''' settings for a round trip.
''' </summary>
Public NotInheritable Class StringCipher
    ''' <summary>
    ''' Encrypt reads this as UTF-8 and Decrypt reads it as ASCII, which give equal bytes only while
    ''' it stays ASCII. Its byte length must match the 16-byte default block size, or the transform
    ''' cannot be created.
    ''' </summary>
    Private Const initVector As String = "tu89geji340t89u2"
    ''' <summary>
    ''' keysize / 8 asks the derivation for 32 bytes, which makes a 256-bit key.
    ''' </summary>
    Private Const keysize As Integer = 256

    Private Sub New()
    End Sub
    Public Shared Function Encrypt(plainText As String, passPhrase As String) As String
        Dim initVectorBytes As Byte() = Encoding.UTF8.GetBytes(initVector)
        Dim plainTextBytes As Byte() = Encoding.UTF8.GetBytes(plainText)
        ' There is no salt, so the same passphrase yields the same key on every run, which is what
        ' lets Decrypt rebuild it.
        Dim password As PasswordDeriveBytes = New PasswordDeriveBytes(passPhrase, Nothing)
        Dim keyBytes As Byte() = password.GetBytes(keysize / 8)
        Dim symmetricKey As RijndaelManaged = New RijndaelManaged()
        symmetricKey.Mode = CipherMode.CBC
        Dim encryptor As ICryptoTransform = symmetricKey.CreateEncryptor(keyBytes, initVectorBytes)
        Dim memoryStream As MemoryStream = New MemoryStream()
        Dim cryptoStream As CryptoStream = New CryptoStream(memoryStream, encryptor, CryptoStreamMode.Write)
        cryptoStream.Write(plainTextBytes, 0, plainTextBytes.Length)
        ' Writes the padded final block (PKCS7 by default), so the output is the next multiple of
        ' 16 bytes above the input; for example, 5 bytes of text give 16 bytes, or 24 Base64
        ' characters.
        cryptoStream.FlushFinalBlock()
        Dim cipherTextBytes As Byte() = memoryStream.ToArray()
        memoryStream.Close()
        cryptoStream.Close()
        Dim cipherText As String = Convert.ToBase64String(cipherTextBytes)
        Return cipherText
    End Function

    ''' <summary>
    ''' Returns the plaintext, or an empty string whenever a step raises, such as on bad Base64 or a
    ''' key that does not fit the data. The reason goes to pOutReason and is shown in a dialog when
    ''' pReportErr is True, otherwise only logged.
    ''' </summary>
    Public Shared Function Decrypt(ByVal cipherText As String,
                                  passPhrase As String,
                                   Optional ByVal pReportErr As Boolean = True,
                                      Optional ByRef pOutReason As String = "") As String
        Dim plainText As String = ""
        Dim mywrk As String = ""
        Dim mystring As String = ""
        Try
            fnDebug("Decrypt Entered " & cipherText, 5, False, True, True)
            Dim initVectorBytes As Byte() = Encoding.ASCII.GetBytes(initVector)
            If initVectorBytes Is Nothing Then
                mywrk = "nothing"
            Else
                mywrk = initVectorBytes.Length
            End If
            ' mystring collects these diagnostics step by step and is attached to pOutReason only
            ' for "Value cannot be null" failures.
            mystring &= " IV=" & initVector & "/" & mywrk
            Dim cipherTextBytes As Byte() = Convert.FromBase64String(cipherText)
            If cipherTextBytes Is Nothing Then
                mywrk = "nothing"
            Else
                mywrk = cipherTextBytes.Length
            End If
            mystring &= " CT=" & initVector & "/" & mywrk
            Dim pwdrv As PasswordDeriveBytes = New PasswordDeriveBytes(passPhrase, Nothing)
            If pwdrv Is Nothing Then
                mywrk = "nothing"
            Else
                mywrk = pwdrv.HashName & "/" & pwdrv.IterationCount
            End If
            mystring &= " wp=" & initVector & "/" & mywrk

            mystring &= " ks=" & keysize
            Dim keyBytes As Byte() = pwdrv.GetBytes(keysize / 8)
            mystring &= " pp=" & Len(passPhrase)
            Dim symmetricKey As RijndaelManaged = New RijndaelManaged()
            symmetricKey.Mode = CipherMode.CBC
            ' WhereAT names the last step reached and ends the failure message, pointing at the
            ' stage that raised.
            WhereAT = "D51"
            Dim decryptor As ICryptoTransform = symmetricKey.CreateDecryptor(keyBytes, initVectorBytes)
            If decryptor Is Nothing Then
                mywrk = "nothing"
            Else
                mywrk = decryptor.InputBlockSize
            End If
            mystring &= " DE=" & decryptor.ToString()
            WhereAT = "D53"
            Dim memoryStream As MemoryStream = New MemoryStream(cipherTextBytes)
            mystring &= " ms=" & Convert.ToBase64String(memoryStream.ToArray())
            WhereAT = "D54"
            Dim cryptoStream As CryptoStream = New CryptoStream(memoryStream, decryptor, CryptoStreamMode.Read)
            If cryptoStream Is Nothing Then
                mywrk = "nothing"
            Else
                mywrk = cryptoStream.CanRead & "/" & cryptoStream.CanTimeout
            End If
            mystring &= " CS=" & mywrk
            WhereAT = "D78"
            ' Padding only adds bytes, so a buffer as long as the ciphertext can hold the
            ' plaintext; decryptedByteCount marks how much of it to decode.
            Dim plainTextBytes As Byte() = New Byte(cipherTextBytes.Length - 1) {}
            If plainTextBytes Is Nothing Then
                mywrk = "nothing"
            Else
                mywrk = plainTextBytes.Length
            End If
            mystring &= " PT=" & plainTextBytes.ToString()
            WhereAT = "D59"
            Dim decryptedByteCount As Integer = cryptoStream.Read(plainTextBytes, 0, plainTextBytes.Length)
            mystring &= " dBC=" & decryptedByteCount
            WhereAT = "D61"
            memoryStream.Close()
            WhereAT = "D63"
            cryptoStream.Close()
            WhereAT = "D65"
            ' Decoded as UTF-8 to mirror Encrypt; bytes past decryptedByteCount are ignored.
            plainText = Encoding.UTF8.GetString(plainTextBytes, 0, decryptedByteCount)
        Catch ex As Exception
            pOutReason = "Decrypt Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            pOutReason = "Security problem - possible non-matching keys " & pOutReason & " Where=" & WhereAT
            If MyTesting Then
                Dim wrk As String = Right(ex.StackTrace, 20)
                Stop
            End If
            If pOutReason.Contains("Value cannot be null") Then
                pOutReason &= " mystring=" & mystring
            End If
            If pReportErr Then
                ErrorHandling.DoErrorsNoReturn(pOutReason,
               "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason,
               "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
            Else
                fnDebug(pOutReason, 5, False, True, True)
            End If
            ' A failure and an encrypted empty string both return "", so only pOutReason tells
            ' them apart. It is written only on failure, so callers should pass it empty.
            plainText = ""
        End Try

        ' Logged on both paths; after a success, the reason shown is whatever the caller passed
        ' in.
        fnDebug("Decrypt Exit , Reason=" & pOutReason, 5, False, True, True)
        Return plainText
    End Function
End Class
