' Fetches a remote table for one named section and parses it into AccountRecord entries. The
' constructor calls LoadEntries only when the source matches one lookup string, the name lacks a
' given prefix and the main form's CheckBox01 is checked. LoadEntries gets its text from
' FetchText, which posts the encrypted credentials, Key and machine id to the configured server
' and decrypts the reply. Every failure path shows a message box and leaves Entries as an empty
' array rather than Nothing.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading

Friend NotInheritable Class ConfigSection
    Friend Key As String
    Friend Group As String
    Friend Entries() As AccountRecord
    Friend Sub New(ByVal inTableName As String, ByVal inTableSource As String)
        Key = inTableName
        Group = inTableSource

        If (inTableSource = StringResources.LookupString(1014483309)) AndAlso (Not inTableName.StartsWith(StringResources.LookupString(1014483327))) AndAlso My.Forms.MainForm.CheckBox01.Checked Then
            LoadEntries()
        Else
            ReDim Entries(-1)
        End If

    End Sub
    Friend Sub LoadEntries()

        Dim sArr() As String
        Dim svpArr() As String

        ' Parsing runs under the app culture. The Finally then sets the user's culture (Config.Culture),
        ' not whatever was in place before the call.
        Thread.CurrentThread.CurrentCulture = My.Forms.MainForm.FixedCulture
        Thread.CurrentThread.CurrentUICulture = My.Forms.MainForm.FixedCulture

        Try
            ' The reply is split on LF only; FetchText has already removed every CR.
            sArr = Split(FetchText(), Chr(10))
            ' Drops the last piece, which is the empty one after a trailing LF. A reply with no LF
            ' ends up with no elements, so sArr(0) throws and the Catch reports no data.
            ReDim Preserve sArr(sArr.Length - 2)
            If sArr(0) <> "time_sale?format=JSON" Then
                MessageBox.Show("Ungültige Anfrage!")
                ReDim Entries(-1)
            Else
                ' One slot per data line, the first line being a fixed header: with a header, two
                ' rows and a trailing LF the split gives four pieces, the trim leaves three, and
                ' Entries gets indices 0 and 1.
                ReDim Entries(sArr.Length - 2)
                ' As a Short, iA overflows past 32767 lines, which the Catch turns into an empty
                ' result.
                Dim iA As Short = 0
                For Each vA As String In sArr
                    If iA > 0 Then
                        svpArr = Split(sArr(iA), "|")
                        ' Each line is pipe-separated and needs at least 20 fields. A short line
                        ' throws, and Entries is left empty.
                        Entries(iA - 1) = New AccountRecord(svpArr(0), svpArr(1), svpArr(2), svpArr(3), svpArr(4), svpArr(5), svpArr(6), svpArr(7), svpArr(8), svpArr(9), svpArr(10), svpArr(11), svpArr(12), svpArr(13), svpArr(14), svpArr(15), svpArr(16), svpArr(17), svpArr(18), svpArr(19))
                    End If
                    iA += 1
                Next vA
            End If
        Catch ex As Exception
            MessageBox.Show("Keine Echtzeitdaten!")
            ReDim Entries(-1)
        Finally
            Thread.CurrentThread.CurrentCulture = My.Forms.MainForm.Config.Culture
            Thread.CurrentThread.CurrentUICulture = My.Forms.MainForm.Config.Culture
        End Try

    End Sub

    ''' <summary>
    ''' Returns the decrypted reply or, on any failure, a fixed lookup string after showing the
    ''' error; LoadEntries then parses that string like a normal reply.
    ''' </summary>
    Friend Function FetchText() As String
        Dim clientId, result As String
        Dim userName As String = My.Forms.MainForm.Config.UserName
        Dim serverUrl As String
        Dim password As String = My.Forms.MainForm.Config.Password
        serverUrl = My.Forms.MainForm.Config.ServerUrl
        clientId = My.Forms.MainForm.Config.MachineId
        Dim postBytes() As Byte
        Dim utf8 As UTF8Encoding
        Dim decryptor, encryptor As RijndaelCipher
        Dim postData As String
        Dim reader As StreamReader
        Dim requestStream As Stream
        Dim request As HttpWebRequest
        Dim response As HttpWebResponse
        Dim responseText, url As String

        Try
            encryptor = New RijndaelCipher(16)
            ' Each of the four values is encrypted separately with the same cipher instance and
            ' preceded by its own lookup string, in the order user name, password, Key, machine
            ' id.
            postData = StringResources.LookupString(1014483107) & encryptor.Encrypt(userName) & StringResources.LookupString(1014483123) & encryptor.Encrypt(password) & StringResources.LookupString(1014483012) & encryptor.Encrypt(Key) & StringResources.LookupString(1014483029) & encryptor.Encrypt(clientId)
            utf8 = New UTF8Encoding
            postBytes = utf8.GetBytes(postData)
            url = serverUrl & StringResources.LookupString(1014483046)
            request = DirectCast(WebRequest.Create(url), HttpWebRequest)
            request.Method = StringResources.LookupString(1014483068)
            request.KeepAlive = True
            request.ContentType = StringResources.LookupString(1014482951)
            request.Referer = url
            request.UserAgent = StringResources.LookupString(1014482991)
            request.ContentLength = postBytes.Length
            request.Timeout = 30000
            request.AutomaticDecompression = DecompressionMethods.GZip
            ' This is a process-wide ServicePointManager setting, not one for this request alone,
            ' so it changes later requests too.
            ServicePointManager.Expect100Continue = False
            requestStream = request.GetRequestStream
            requestStream.Write(postBytes, 0, postBytes.Length)
            requestStream.Close()
            response = DirectCast(request.GetResponse, HttpWebResponse)
            Try
                reader = New StreamReader(response.GetResponseStream, Encoding.GetEncoding(StringResources.LookupString(1014483908)))
                responseText = reader.ReadToEnd
                reader.Close()
            Finally
                ' The response is closed even when reading fails; the error then goes to the outer
                ' Catch.
                response.Close()
            End Try
            responseText = Replace(responseText, Chr(13), String.Empty)
            If responseText.StartsWith(Chr(10)) Then
                responseText = responseText.Substring(1, responseText.Length - 1)
            End If
            ' The reply is decrypted with a cipher created with 32, while the request values were
            ' encrypted with one created with 16.
            decryptor = New RijndaelCipher(32)
            responseText = decryptor.Decrypt(responseText)
            result = responseText
        Catch ex As Exception
            MessageBox.Show(StringResources.LookupString(1014483925) & ex.ToString, StringResources.LookupString(1014483844), MessageBoxButtons.OK, MessageBoxIcon.Hand)
            result = StringResources.LookupString(1014483880)
        End Try
        Return result
    End Function
End Class
