''' <summary>
''' Holds program-wide state and helpers: paths derived from the executable's location, a
''' timestamped append-only log, a "key=value" settings file, an online version check, and
''' password-based Rijndael encryption of text. Init_Data must run before Update_LOG or the
''' default-file form of Config_Save and Config_Read, because DAT_LOG and DAT_Config start empty.
''' fme_Encrypt adds a random prefix to the message and passes it to encryptStringToBytes_AES, using
''' the password as both key and IV. It then base64-encodes the bytes and wraps them in marker
''' lines. decryptStringFromBytes_AES reverses only the byte step and needs the same password.
''' </summary>
Module Module_Encrypter
    Public DAT_PrgName As String = "Free Message Encrypter"
    Public DAT_Version As String = "0.1"
    Public DAT_Path As String = ""
    Public DAT_Config As String = ""
    Public DAT_LOG As String = ""
    Public DAT_ENC_Password As String = ""
    Public DAT_ClipWatch_ENC As Boolean = True
    Private myRijndael As New System.Security.Cryptography.RijndaelManaged

    '************************************************************************************************************
    '************************************************************************************************************
    '// ==============================================================================================
    Sub Init_Data()
        DAT_Path = IO.Path.GetDirectoryName(Application.ExecutablePath)
        ' GetDirectoryName omits the trailing backslash except at a drive root such as "C:\", so
        ' one is added only when missing, keeping the concatenations below valid.
        If DAT_Path.EndsWith("\") = False Then DAT_Path = DAT_Path & "\"
        ' For an executable at C:\Apps\fme.exe this gives C:\Apps\fme.ini, and the next line gives
        ' C:\Apps\fme.log.
        DAT_Config = DAT_Path & IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini"
        DAT_LOG = DAT_Path & IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".log"
    End Sub

    Sub Update_LOG(ByVal my_Msg As String)
        Try
            ' The True argument opens the file in append mode, creating it if absent, so each call
            ' adds one line.
            Dim objWriter As New System.IO.StreamWriter(DAT_LOG, True)
            ' Each part is zero-padded by prefixing zeros and keeping the rightmost digits, so
            ' month 3 becomes "03" and millisecond 7 becomes "007".
            Dim my_Line As String = Now.Year & "-" & Microsoft.VisualBasic.Right("0" & Now.Month, 2) & "-" & Microsoft.VisualBasic.Right("0" & Now.Day, 2) & " " & Microsoft.VisualBasic.Right("0" & Now.Hour, 2) & ":" & Microsoft.VisualBasic.Right("0" & Now.Minute, 2) & ":" & Microsoft.VisualBasic.Right("0" & Now.Second, 2) & ":" & Microsoft.VisualBasic.Right("000" & Now.Millisecond, 3)
            objWriter.WriteLine(my_Line & " " & my_Msg)
            objWriter.Close()
        Catch ex As Exception
        End Try
    End Sub


    '************************************************************************************************************
    '************************************************************************************************************
    '// ==============================================================================================
    Sub Config_Save(ByVal my_Key As String, ByVal my_Value As String, Optional ByVal my_ConfigFile As String = "", Optional ByVal my_RemoveKey As Boolean = False)

        ' An empty file argument falls back to the settings file set up by Init_Data.
        If my_ConfigFile = "" Then
            my_ConfigFile = DAT_Config
        End If
        Dim my_Line As String = ""
        Dim my_NewFile As String = ""
        Dim my_KeyAdded As Boolean = False

        ' For a removal the key is treated as already written, so matching lines are dropped and
        ' nothing is appended.
        If my_RemoveKey = True Then my_KeyAdded = True

        If IO.File.Exists(my_ConfigFile) = False Then
            ' With no existing file the new content is just the one pair; a removal then writes an
            ' empty file.
            If my_RemoveKey = False Then my_NewFile = my_Key & "=" & my_Value & vbNewLine
        Else
            Dim objReader As New System.IO.StreamReader(my_ConfigFile, False)
            Do Until objReader.EndOfStream = True
                my_Line = objReader.ReadLine
                ' Blank lines are not copied, so rewriting the file also strips them.
                If my_Line <> "" Then
                    ' Matching is on the prefix "key=", so key "A" matches "A=1" but not "AB=2".
                    If Microsoft.VisualBasic.Left(my_Line, my_Key.Length + 1) = my_Key & "=" Then
                        ' Only the first matching line is replaced with the new value; any later
                        ' duplicates of the key are dropped.
                        If my_KeyAdded = False Then
                            my_KeyAdded = True
                            my_NewFile = my_NewFile & my_Key & "=" & my_Value & vbNewLine
                        End If
                    Else
                        my_NewFile = my_NewFile & my_Line & vbNewLine
                    End If
                End If
            Loop
            ' The key was not found in the file, so it is appended at the end.
            If my_KeyAdded = False Then
                my_NewFile = my_NewFile & my_Key & "=" & my_Value & vbNewLine
            End If
            objReader.Close()
        End If

        ' The whole file is overwritten with the rebuilt content, even when nothing changed.
        Dim objWriter As New System.IO.StreamWriter(my_ConfigFile, False)
        objWriter.Write(my_NewFile)
        objWriter.Close()
    End Sub

    Function Config_Read(ByVal my_Key As String, Optional ByVal my_ConfigFile As String = "") As String
        If my_ConfigFile = "" Then
            my_ConfigFile = DAT_Config
        End If
        If IO.File.Exists(my_ConfigFile) = False Then
            Return ""
        Else
            Dim objReader As New System.IO.StreamReader(my_ConfigFile, False)
            Dim my_Line As String = ""
            Do Until objReader.EndOfStream = True
                my_Line = objReader.ReadLine
                ' The first line starting with "key=" wins. Mid skips the key and the "=", so
                ' "DEBUG=Y" with key length 5 yields Mid(line, 7) = "Y". A missing file or key
                ' returns "".
                If Microsoft.VisualBasic.Left(my_Line, my_Key.Length + 1) = my_Key & "=" Then
                    objReader.Close()
                    Return Mid(my_Line, my_Key.Length + 2)
                End If
            Loop
            objReader.Close()
            Return ""
        End If
    End Function


    '************************************************************************************************************
    '************************************************************************************************************
    '// ==============================================================================================
    Function CheckUpdate(Optional ByVal my_Silence As Boolean = False) As Boolean
        ' Any failure, including a timeout, an unreachable host or a malformed response, lands in
        ' the Catch and makes the function return False.
        Try
            Dim my_WebUpdatePage As String = ""
            Dim my_Timeout As Integer = 10
            Dim my_ResponseBytes() As Byte = Nothing
            Dim my_WebResult As String = ""
            Dim my_NewVersion As String = ""
            Dim oRandom As New Random
            Dim responseStream As System.IO.StreamReader

            Dim my_VersionString As String = "#freemessageencrypter.ver:"
            Form_ENC.NotifyIcon_FME.BalloonTipTitle = "Checking for new versions..."
            Form_ENC.NotifyIcon_FME.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
            Form_ENC.NotifyIcon_FME.BalloonTipText = " "
            Form_ENC.NotifyIcon_FME.ShowBalloonTip(2000)

            ' The setting DEBUG=Y in the settings file switches the check to a local address.
            If Config_Read("DEBUG", "") = "Y" Then
                my_WebUpdatePage = "http://localhost/mps.txt"
            Else
                my_WebUpdatePage = "http://updates.example/latestversion.html"
            End If
            Dim reqFP As System.Net.WebRequest = System.Net.WebRequest.Create(my_WebUpdatePage)
            ' Timeout is in milliseconds, so 10 seconds becomes 10000.
            reqFP.Timeout = my_Timeout * 1000
            Dim useThisResponse As System.Net.WebResponse = reqFP.GetResponse()
            Dim my_Stream As System.IO.Stream = useThisResponse.GetResponseStream()
            responseStream = New System.IO.StreamReader(my_Stream)
            my_WebResult = responseStream.ReadToEnd
            responseStream.Close()

            ' Hiding and reshowing the tray icon dismisses the balloon shown above.
            Form_ENC.NotifyIcon_FME.Visible = False
            Form_ENC.NotifyIcon_FME.Visible = True

            If my_WebResult <> "" Then
                If InStr(my_WebResult, my_VersionString) > 0 Then
                    ' The version is the text after the marker up to the next "#". For example,
                    ' "…#freemessageencrypter.ver:0.2#…" gives "0.2". If no "#" follows, Left gets
                    ' length -1 and throws, which the Catch turns into False.
                    my_NewVersion = Mid(my_WebResult, InStr(my_WebResult, my_VersionString) + my_VersionString.Length)
                    my_NewVersion = Microsoft.VisualBasic.Left(my_NewVersion, InStr(my_NewVersion, "#") - 1)
                    ' This is plain string inequality, so any version text that differs from
                    ' DAT_Version triggers the prompt.
                    If my_NewVersion <> DAT_Version Then
                        If MessageBox.Show("New version found!" & vbCrLf & vbCrLf & "Installed version: " & DAT_Version & " - available " & my_NewVersion & vbCrLf & vbCrLf & "Visit website?", DAT_PrgName, MessageBoxButtons.YesNo) = DialogResult.Yes Then
                            System.Diagnostics.Process.Start("http://updates.example")
                            Return True
                        Else
                            Return True
                        End If
                    Else
                        If my_Silence = False Then
                            MessageBox.Show("You have the latest version!", DAT_PrgName, MessageBoxButtons.OK)
                        End If
                        Return True
                    End If
                End If
            End If
            ' Reached when the response is empty or lacks the marker; this still counts as
            ' success.
            Application.DoEvents()
            Return True
        Catch ex As Exception
            Form_ENC.NotifyIcon_FME.Visible = False
            Form_ENC.NotifyIcon_FME.Visible = True
            If my_Silence = False Then
                MessageBox.Show("Cannot contact website. Check your firewall/proxy.", DAT_PrgName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Return False
        End Try
    End Function


    '************************************************************************************************************
    '************************************************************************************************************
    '// ==============================================================================================
    Function fme_Encrypt(ByVal my_MSG As String, ByVal my_PWD As String) As String
        ' Empty input returns "" before encryption, which would otherwise throw on empty
        ' plaintext.
        If my_MSG = "" Then Return ""
        Dim oRandom As New Random
        Dim Text_ENC_ALL As String = ""
        Dim my_ENC_Message_b64 As String = ""

        Dim my_Remove_Count As Integer = 0
        Dim bytes_Orig() As Byte

        ' The random digits between tags change the plaintext's start, so encrypting the same
        ' message twice with the same password gives different output. The password serves as both
        ' key and IV.
        bytes_Orig = encryptStringToBytes_AES("<random>" & Convert.ToInt64(oRandom.NextDouble() * 99999999) & Convert.ToInt64(oRandom.NextDouble() * 99999999) & "</random>" & my_MSG, my_PWD, my_PWD)

        my_ENC_Message_b64 = Convert.ToBase64String(bytes_Orig)
        Text_ENC_ALL = "<fme_encrypted_msg>" & vbCrLf
        ' Splits the base64 into 50-character lines; 120 characters become lines of 50, 50 and 20.
        ' DoEvents keeps the UI responsive on long messages.
        While my_ENC_Message_b64 <> ""
            Text_ENC_ALL = Text_ENC_ALL & Microsoft.VisualBasic.Left(my_ENC_Message_b64, 50) & vbCrLf
            my_ENC_Message_b64 = Mid(my_ENC_Message_b64, 51)
            System.Windows.Forms.Application.DoEvents()
        End While
        ' Output always ends with the closing tag and a CRLF.
        Text_ENC_ALL = Text_ENC_ALL & "</fme_encrypted_msg>" & vbCrLf
        fme_Encrypt = Text_ENC_ALL
    End Function

    '************************************************************************************************************
    '************************************************************************************************************
    '// ==============================================================================================
    Function get_MD5_Hash(ByVal my_Text As String) As String
        ' Encoding.Default is the system's ANSI code page, so the hash of non-ASCII text depends
        ' on the machine's locale.
        Dim data() As Byte = System.Text.Encoding.Default.GetBytes(my_Text)
        Dim md5 As New System.Security.Cryptography.MD5CryptoServiceProvider()
        Dim result() As Byte = md5.ComputeHash(data)
        Dim Resp As String = ""
        For Each b As Byte In result
            ' Hex gives uppercase digits without a leading zero, so each byte is padded to two
            ' characters, giving 32 hex digits in total.
            Resp &= Microsoft.VisualBasic.Right("0" & Hex(b), 2)
        Next
        Return Resp
    End Function

    Function encryptStringToBytes_AES(ByVal plainText As String, ByVal my_Key As String, ByVal my_IV As String) As Byte()
        ' The password is padded with "=" and cut to 32 characters, so "secret" becomes "secret"
        ' followed by 26 "=", and only the first 32 characters of a longer password matter.
        Dim Key() As Byte = System.Text.Encoding.Default.GetBytes(Microsoft.VisualBasic.Left(my_Key & StrDup(32, "="), 32))
        Dim IV() As Byte = System.Text.Encoding.Default.GetBytes(Microsoft.VisualBasic.Left(my_IV & StrDup(16, "="), 16))
        ReDim Preserve Key(31), IV(15) 'a character can take several bytes: keep 32 for the key, 16 for the IV
        ' The checks run after key and IV are built, so a bad plaintext fails only after the
        ' padding work.
        If plainText Is Nothing OrElse plainText.Length <= 0 Then
            Throw New ArgumentNullException("plainText")
        End If
        If Key Is Nothing OrElse Key.Length <= 0 Then
            Throw New ArgumentNullException("Key")
        End If
        If IV Is Nothing OrElse IV.Length <= 0 Then
            Throw New ArgumentNullException("IV")
        End If

        ' Create a RijndaelManaged object  with the specified key and IV.
        Dim rijAlg As System.Security.Cryptography.RijndaelManaged = Nothing
        Dim msEncrypt As System.IO.MemoryStream = Nothing
        Try
            rijAlg = New System.Security.Cryptography.RijndaelManaged
            rijAlg.Key = Key
            rijAlg.IV = IV

            ' Create an encryptor to perform the stream transform.
            Dim encryptor As System.Security.Cryptography.ICryptoTransform = rijAlg.CreateEncryptor(rijAlg.Key, rijAlg.IV)

            ' Create the streams used for encryption.
            msEncrypt = New System.IO.MemoryStream
            ' Disposing the CryptoStream flushes the final padded block into msEncrypt. ToArray
            ' must therefore run after both Using blocks end, or the output would be short.
            Using csEncrypt As New System.Security.Cryptography.CryptoStream(msEncrypt, encryptor, System.Security.Cryptography.CryptoStreamMode.Write)
                Using swEncrypt As New System.IO.StreamWriter(csEncrypt)

                    'Write all data to the stream.
                    swEncrypt.Write(plainText)
                End Using
            End Using
        Finally
            ' Clear the RijndaelManaged object.
            If rijAlg IsNot Nothing Then
                ' Clear releases the algorithm's resources, including its key, whether encryption
                ' succeeded or threw.
                rijAlg.Clear()
            End If
        End Try

        ' Return the encrypted bytes from the memory stream.
        Return msEncrypt.ToArray()

    End Function

    Function decryptStringFromBytes_AES(ByVal cipherText() As Byte, ByVal my_Key As String, ByVal my_IV As String) As String
        ' Key and IV derivation matches encryptStringToBytes_AES exactly; any difference would
        ' make every decryption fail.
        Dim Key() As Byte = System.Text.Encoding.Default.GetBytes(Microsoft.VisualBasic.Left(my_Key & StrDup(32, "="), 32))
        Dim IV() As Byte = System.Text.Encoding.Default.GetBytes(Microsoft.VisualBasic.Left(my_IV & StrDup(16, "="), 16))
        ReDim Preserve Key(31), IV(15) 'a character can take several bytes: keep 32 for the key, 16 for the IV

        If cipherText Is Nothing OrElse cipherText.Length <= 0 Then
            Throw New ArgumentNullException("cipherText")
        End If
        If Key Is Nothing OrElse Key.Length <= 0 Then
            Throw New ArgumentNullException("Key")
        End If
        If IV Is Nothing OrElse IV.Length <= 0 Then
            Throw New ArgumentNullException("IV")
        End If

        ' Declare the string used to hold
        ' the decrypted text.
        Dim plainText As String = Nothing

        ' Create an RijndaelManaged object
        ' with the specified key and IV.
        Dim rijAlg As System.Security.Cryptography.RijndaelManaged = Nothing
        Try
            rijAlg = New System.Security.Cryptography.RijndaelManaged
            rijAlg.Key = Key
            rijAlg.IV = IV

            ' Create a decrytor to perform the stream transform.
            Dim decryptor As System.Security.Cryptography.ICryptoTransform = rijAlg.CreateDecryptor(rijAlg.Key, rijAlg.IV)

            ' Create the streams used for decryption.
            Using msDecrypt As New System.IO.MemoryStream(cipherText)

                ' Reading through the CryptoStream decrypts lazily, and padding is checked at the
                ' end, which usually surfaces a wrong password as an exception.
                Using csDecrypt As New System.Security.Cryptography.CryptoStream(msDecrypt, decryptor, System.Security.Cryptography.CryptoStreamMode.Read)

                    ' For output of fme_Encrypt, the text read still begins with the random tag
                    ' prefix it added.
                    Using srDecrypt As New System.IO.StreamReader(csDecrypt)

                        ' Read the decrypted bytes from the decrypting stream
                        ' and place them in a string.
                        plainText = srDecrypt.ReadToEnd
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ' Any failure returns this fixed text instead of throwing, so callers get a string
            ' either way.
            plainText = "[Decrypt error - wrong key?]"
        Finally
            ' Clear the RijndaelManaged object.
            If rijAlg IsNot Nothing Then
                ' Runs on both success and failure so the key material is released.
                rijAlg.Clear()
            End If
        End Try
        Return plainText
    End Function
End Module
