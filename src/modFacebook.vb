Imports System.Security.Cryptography
Imports System.IO
Imports System.Text

Module modFaceBook
    ''' <summary>
    ''' One client object is shared by every routine below, so the token loaded in FaceBookPost is
    ''' the one PostMessage posts with.
    ''' </summary>
    Private objFB = New FB_Claim.Facebook("YOUR_FACEBOOK_APP_ID")
    ''' <summary>
    ''' Returns 0 when posting succeeded or permission was granted, 1 when posting failed or the
    ''' service could not be reached, and 2 when permission was refused. The startup code ends the
    ''' program only on 2.
    ''' </summary>
    Public Function FaceBookPost() As Integer
        Dim bRetried As Boolean = False

        ' The loop runs at most twice. A first exception other than a name-resolution failure
        ' deletes the token file and retries, and any exception on the second pass returns 1.
        While True
            Try
                Dim bPosted As Boolean = False
                ' An empty string comes back when no readable token is stored.
                objFB.token = GetTokenFromFile()
                Try
                    ' Setting this link is optional, and any failure is ignored so posting still
                    ' goes ahead.
                    objFB.InsightLink = "http://www.cydaza1.com/FBInsight/addinsight.aspx"
                Catch
                End Try

                If objFB.canPostOnWall Then
                    bPosted = PostMessage(objFB.username & " is using SelnoLin Personal Property Inventory software" & vbCrLf & _
                        "Find other Free Insurance CyreNex at http://www.CyreNex.org")

                End If

                ' Reached both when wall access is missing and when a post with the stored token
                ' failed.
                If bPosted = False Then
                    'Permissions not set, go get them!
                    If objFB.GetFBPermission Then
                        If objFB.CanPostOnWall Then
                            ' The token is saved only after permission is granted and wall access
                            ' is confirmed, so the next start reuses it.
                            WriteTokenToFile(objFB.Token)

                            bPosted = PostMessage(objFB.username & " is using SelnoLin Personal Property Inventory software" & vbCrLf & _
                                "Find other Free Insurance CyreNex at http://www.CyreNex.org")

                            If bPosted = False Then
                                'failed again - get out of here
                                Return 1
                            End If
                        End If
                    Else
                        'no permissions
                        Return 2
                    End If
                End If

                Return 0
            Catch ex As Exception
                ' Or evaluates both sides, so either an unresolvable host name or a failure after
                ' the retry ends with 1.
                If ex.Message.StartsWith("The remote name could not be resolved") Or bRetried Then
                    Return 1
                End If
                'Error - delete token file and try again, once
                DeleteTokenFile()
                bRetried = True
            End Try
        End While

        Return 0
    End Function

    ''' <summary>
    ''' Any exception from the post is swallowed and reported as False.
    ''' </summary>
    Private Function PostMessage(ByVal Message As String) As Boolean
        PostMessage = False
        Try
            objFB.PostOnWall("http://www.cyrenex.org/claim_selnolin_ppi.php",
                          "Free Software for Recording Personal Property Inventory",
                          Message,
                          "Click here to Learn More About SelnoLin", ".",
                          "http://www.cyrenex.org/img/claim_box_ck_ppi.jpg")
            PostMessage = True
        Catch
            'do nothing - failed to post
        End Try
    End Function

    ''' <summary>
    ''' A missing file, bad Base64 or failed decryption all yield an empty string.
    ''' </summary>
    Private Function GetTokenFromFile() As String
        GetTokenFromFile = ""
        Try
            Dim Token As String = File.ReadAllText(myPath + "\tkn.tmp")
            Token = DecryptText(Token, "")
            Return Token
        Catch
            'do nothing
        End Try
    End Function

    ''' <summary>
    ''' Write errors are ignored, so the token is simply not kept.
    ''' </summary>
    Private Sub WriteTokenToFile(ByVal Token As String)
        Try
            Token = EncryptText(Token, "")
            File.WriteAllText(myPath + "\tkn.tmp", Token)
        Catch
            'do nothing
        End Try
    End Sub

    Public Sub DeleteTokenFile()
        File.Delete(myPath + "\tkn.tmp")
    End Sub

    ''' <summary>
    ''' Uses Triple DES with a key and IV derived by Rfc2898DeriveBytes and returns Base64.
    ''' DecryptText repeats the same derivation, so any change here must be made there too, or
    ''' stored tokens can no longer be read.
    ''' </summary>
    Private Function EncryptText(ByVal text As String, ByVal key As String) As String

        Try
            Dim des As New TripleDESCryptoServiceProvider()

            Dim utf8 As New UnicodeEncoding()
            Dim data As Byte() = utf8.GetBytes(text)

            Dim ms As New MemoryStream()

            'set the 13 salt bytes here
            Dim saltValueBytes As Byte() = New Byte(12) {}
            Dim rfc2898 As New Rfc2898DeriveBytes(key, saltValueBytes)

            ' The key and IV come from one derived byte stream in this order: 24 bytes, then 8.
            ' Swapping the calls changes both values.
            Dim desKey As Byte() = rfc2898.GetBytes(24)
            des.Key = desKey
            des.IV = rfc2898.GetBytes(8)

            Dim cs As New CryptoStream(ms, des.CreateEncryptor(), CryptoStreamMode.Write)

            cs.Write(data, 0, data.Length)
            cs.FlushFinalBlock()

            Return Convert.ToBase64String(ms.ToArray())
        Catch

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Reverses EncryptText by decoding the Base64, deriving the same key and IV, and reading
    ''' through a decrypting CryptoStream. Corrupt input throws, which GetTokenFromFile turns into
    ''' an empty token.
    ''' </summary>
    Private Function DecryptText(ByVal text As String, ByVal key As String) As String

        Try
            Dim des As New TripleDESCryptoServiceProvider()

            Dim utf8 As New UnicodeEncoding()
            Dim data As Byte() = Convert.FromBase64String(text)
            Dim msEncrypted As MemoryStream = New MemoryStream()
            Dim msDecrypted As MemoryStream = New MemoryStream(data)

            'set the 13 salt bytes here
            Dim saltValueBytes As Byte() = New Byte(12) {}
            Dim rfc2898 As New Rfc2898DeriveBytes(key, saltValueBytes)

            Dim desKey As Byte() = rfc2898.GetBytes(24)
            des.Key = desKey
            des.IV = rfc2898.GetBytes(8)
            Dim cs As CryptoStream = New CryptoStream(msDecrypted, des.CreateDecryptor(), CryptoStreamMode.Read)

            Dim writer As StreamWriter = New StreamWriter(msEncrypted)
            Dim reader As StreamReader = New StreamReader(cs)
            writer.Write(reader.ReadToEnd())
            writer.Flush()

            cs.Clear()
            des.Clear()

            Return utf8.GetString(msEncrypted.ToArray())

        Catch

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Tells the user when no network is available, so the online features are skipped this time.
    ''' </summary>
    Public Sub OnlineCheck()
        If My.Computer.Network.IsAvailable = False Then
            MsgBox("No network connection was found." & vbCrLf & "The online features of SelnoLin are skipped this time.", MsgBoxStyle.Information, "Offline")
        End If
    End Sub

End Module
