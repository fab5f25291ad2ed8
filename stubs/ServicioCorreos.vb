' Stand-in for the maker's ServicioCorreos library, which can't be had here. It builds the real
' message; as no mail server is reached from here, SmtpClient delivers it as a .eml file into the
' folder that the setting CarpetaCorreo names.
Namespace ServicioCorreos

    Public Class EnviarCorreo
        Private Mensaje As MailMessage

        Public Sub New(conexion As ConexionNet, remitente As String, asunto As String, cuerpo As String, destinatario As String, adjuntos As List(Of String), copia As String, programa As String)
            Mensaje = New MailMessage(New MailAddress(ConfigurationManager.AppSettings("Remitente"), remitente), New MailAddress(destinatario))
            If copia <> "" Then Mensaje.CC.Add(copia)
            Mensaje.Subject = asunto
            Mensaje.Body = cuerpo
            For Each adjunto As String In adjuntos
                Mensaje.Attachments.Add(New Attachment(adjunto))
            Next
        End Sub

        Public Sub EnviarAsistencia()
            Dim carpeta As String = ConexionNet.Ruta("CarpetaCorreo")
            Directory.CreateDirectory(carpeta)
            Using smtp As New SmtpClient With {.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory, .PickupDirectoryLocation = carpeta}
                smtp.Send(Mensaje)
            End Using
            Mensaje.Dispose()
        End Sub
    End Class

End Namespace
