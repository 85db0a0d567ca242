''' <summary>
''' Builds one email per SendMail call, hands it to an SmtpClient, and reports every outcome as text
''' appended to ProgressLog and as module-level counters. Address strings pass through
''' DecodeAddresses or DecodeSingleAdr, which log and drop bad entries so the rest of the mail still
''' goes out. SendAsync returns at once, and SendCompleted later updates SentMailsCounter and
''' ProgressLog, so results lag behind MailsCounter. The counters and the log are only ever added to
''' here, so the caller reads and clears them.
''' </summary>
Module Module_SendMail

   ''' <summary>
   ''' When True, the mail is fully built and the client configured, but SendAsync is skipped, so
   ''' SendCompleted never runs.
   ''' </summary>
   Friend TestOnly As Boolean
   ''' <summary>
   ''' Counts every call that got past creating the message, including ones later abandoned for an
   ''' empty host or skipped in test mode.
   ''' </summary>
   Friend MailsCounter As Integer
   Friend RecipientsCounter As Integer
   ''' <summary>
   ''' Raised only in SendCompleted on success.
   ''' </summary>
   Friend SentMailsCounter As Integer

   ''' <summary>
   ''' Error lines end with two CrLf and success lines with one.
   ''' </summary>
   Friend ProgressLog As String

   ''' <summary>
   ''' Only SmtpException is caught here, so any other exception, such as one from a missing
   ''' attachment file, reaches the caller.
   ''' </summary>
   Friend Sub SendMail( _
      ByVal DestAddr As String, _
      ByVal CcAddr As String, _
      ByVal BccAddr As String, _
      ByVal FromAddr As String, _
      ByVal FromDisplayed As String, _
      ByVal ReplyTo As String, _
      ByVal Subject As String, _
      ByVal AttachmentFiles As String, _
      ByVal Body As String, _
      ByVal IsBodyHTML As Boolean, _
      ByVal HighPriority As Boolean, _
      ByVal SmtpHost As String, _
      ByVal UserName As String, _
      ByVal Password As String, _
      ByVal PortNoEncription As String, _
      ByVal PortWithEncription As String, _
      ByVal UseEncription As Boolean, _
      ByVal AcceptInvalidCertifications As Boolean)

      ' create messages and associate filename
      Try
         Dim mail As Net.Mail.MailMessage = New Net.Mail.MailMessage
         MailsCounter += 1

         ' ========================================================== Recipients
         Dim T, C, B As Net.Mail.MailAddress

         ' Recipients -> TO
         For Each T In DecodeAddresses(DestAddr, "To...")
            mail.To.Add(T)
            RecipientsCounter += 1
         Next

         ' Recipients -> Cc
         For Each C In DecodeAddresses(CcAddr, "Cc...")
            mail.CC.Add(C)
            RecipientsCounter += 1
         Next

         ' Recipients -> Bcc
         For Each B In DecodeAddresses(BccAddr, "Bcc...")
            mail.Bcc.Add(B)
            RecipientsCounter += 1
         Next

         ' From
         Dim F = DecodeSingleAdr(FromAddr, FromDisplayed, "From")
         ' If From fails to parse, mail.From stays unset and building continues.
         If F IsNot Nothing Then mail.From = F
         ' ReplyTo
         If ReplyTo IsNot Nothing AndAlso ReplyTo <> "" Then
            ' T is reused as a scratch variable, with an empty display name.
            T = DecodeSingleAdr(ReplyTo, "", "ReplyTo")
            If T IsNot Nothing Then mail.ReplyTo = T
         End If

         ' ==================================================================== Subject, Body, etc...
         mail.Subject = Subject

         mail.IsBodyHtml = IsBodyHTML
         If IsBodyHTML Then
            ' Only CrLf pairs become <br>; a lone Lf or Cr is left as it is.
            mail.Body = Convert_CrLf_To_BR(Body)
         Else
            mail.Body = Body
         End If

         mail.Priority = If(HighPriority, Net.Mail.MailPriority.High, Net.Mail.MailPriority.Normal) ' High/Normal/Low
         If AttachmentFiles IsNot Nothing Then
            ' Semicolons and CrLf both separate attachment names, so "a.txt" & vbCrLf & "b.pdf;"
            ' becomes "a.txt;b.pdf;", and the empty last piece is skipped below. Unlike addresses,
            ' names are not trimmed.
            AttachmentFiles = AttachmentFiles.Replace(vbCrLf, ";")
            Dim AttachmentNames = AttachmentFiles.Split(New Char() {";"c})
            For Each AttachmentName As String In AttachmentNames
               If AttachmentName = "" Then Continue For
               mail.Attachments.Add(New Net.Mail.Attachment(AttachmentName))
            Next
         End If

         ' ===================================================================== Smtp Client
         Dim smtp As New Net.Mail.SmtpClient

         ' Smtp host
         If Not SmtpHost = "" Then
            smtp.Host = SmtpHost
         Else
            ' This check runs after the message is built, so MailsCounter and RecipientsCounter
            ' already include this mail.
            ProgressLog &= "ERROR : Invalid SMTP Host" & vbCrLf & vbCrLf
            Exit Sub
         End If
         ' Credentials are set on every call, even when both strings are empty.
         smtp.Credentials = New Net.NetworkCredential(UserName, Password)

         If UseEncription Then
            ' Val reads leading digits, so "465" gives 465 and an empty string gives 0.
            smtp.Port = CInt(Val(PortWithEncription))

            smtp.EnableSsl = True
            If AcceptInvalidCertifications Then AcceptAlsoInvalidCertifications()

         Else
            smtp.Port = CInt(Val(PortNoEncription))

            smtp.EnableSsl = False
         End If

         ' Send
         If Not TestOnly Then
            ' Each call creates a new SmtpClient, so each handler is attached once and fires for
            ' that client's single send.
            AddHandler smtp.SendCompleted, AddressOf SendCompleted
            ' SendCompleted does not read this state object.
            Dim stateInfo = New Object
            ' SENDMAIL
            smtp.SendAsync(mail, stateInfo)
         End If

      Catch ex As Net.Mail.SmtpException
            ' Failures that happen during the asynchronous send arrive in SendCompleted as
            ' e.Error, not here.
            ProgressLog &= "ERROR : Internet connection error" & vbCrLf & vbCrLf
      End Try

   End Sub

   ' ==========================================================================================
   '  Connect the CallBack and check the errors
   ' ==========================================================================================
   Private Sub SendCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

      ' Invalid certifications are accepted for this send only
      System.Net.ServicePointManager.ServerCertificateValidationCallback = Nothing

      ' Cancellation only adds a log line; the Error check below still decides whether the send is
      ' counted.
      If e.Cancelled Then
         ProgressLog &= "ERROR : Send mail cancelled" & vbCrLf & vbCrLf
      End If

      If e.Error IsNot Nothing Then
         ' We don't have the address, so the address mut be in the error message...
         ProgressLog &= "ERROR : " & e.Error.Message & vbCrLf & vbCrLf

      Else
         ' The new counter value numbers the log line, so the first success logs "Mail 1
         ' completed".
         SentMailsCounter += 1
         ProgressLog &= "Mail " & SentMailsCounter.ToString & " completed" & vbCrLf
      End If
   End Sub

   ' ==========================================================================================
   '  Accept also invalid certifications (dirty trick)
   ' ==========================================================================================
   Private Sub AcceptAlsoInvalidCertifications()
      System.Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf AcceptAllCertifications
   End Sub
   Private Function AcceptAllCertifications(ByVal sender As Object, ByVal certification As System.Security.Cryptography.X509Certificates.X509Certificate, ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain, ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
      Return True
   End Function

   ' ==========================================================================================
   '  Decode Addresses departed by semicolon
   ' ==========================================================================================
   Private Function DecodeAddresses(ByVal str As String, ByVal field As String) As Net.Mail.MailAddress()

      ' Starts as a zero-length array, so input that is Nothing or fully invalid returns an empty
      ' array, never Nothing, and SendMail's loops simply do not run.
      Dim Result As Net.Mail.MailAddress() = New Net.Mail.MailAddress(-1) {}

      ' check if null
      If str Is Nothing Then Return Result

      ' split
      Dim StringSplitted = str.Split(New Char() {";"c})

      For Each SingleStr As String In StringSplitted
         ' For each single address....
         SingleStr = SingleStr.Trim
         If Not SingleStr = "" Then
            Try
               Dim newAdr As New Net.Mail.MailAddress(SingleStr)
               ' If no errors, add the address to the array
               ReDim Preserve Result(Result.Length)
               Result(Result.Length - 1) = newAdr
            Catch
               ' Any exception from MailAddress is caught, so one bad address is logged with its
               ' field label and the others are still returned.
               ProgressLog &= "ERROR : " & "(in field """ & field & """) The address """ & SingleStr & """ is not valid." & vbCrLf & vbCrLf
            End Try
         End If
      Next

      Return Result
   End Function

   ' ==========================================================================================
   '  Decode Single Address
   ' ==========================================================================================
   Private Function DecodeSingleAdr(ByVal str As String, ByVal visualized As String, ByVal field As String) As Net.Mail.MailAddress

      Try
         ' The string is not split on semicolons, so it must hold exactly one address; visualized
         ' becomes the display name.
         Return New Net.Mail.MailAddress(str, visualized)
      Catch
         ' After logging, control falls through to Return Nothing, which SendMail checks before
         ' assigning.
         ProgressLog &= "ERROR : " & "(in field """ & field & """) The address """ & str & """ is not valid." & vbCrLf & vbCrLf
      End Try
      Return Nothing
   End Function

   ' ==========================================================================================
   '  Convert CrLf in <br>
   ' ==========================================================================================
   Private Function Convert_CrLf_To_BR(ByVal s As String) As String
      ' s must not be Nothing; SendMail calls this only for HTML bodies.
      Return s.Replace(vbCrLf, "<br>")
   End Function
End Module
