Imports System.Security.Cryptography.X509Certificates

''' <summary>
''' Stand-in for the Windows certificate dialog (X509Certificate2UI over cryptui), which Mono does
''' not implement: it shows the certificate's main fields in the program's message box. Built into
''' melvafen, whose own namespace it takes, so that the dialogs' calls come here.
''' </summary>
Public Class X509Certificate2UI

    Public Shared Sub DisplayCertificate(certificate As X509Certificate2, hwndParent As IntPtr)
        Dim text As String = "Issued to: " & certificate.Subject & vbCrLf &
                             "Issued by: " & certificate.Issuer & vbCrLf &
                             "Valid: " & certificate.NotBefore & " - " & certificate.NotAfter & vbCrLf &
                             "Serial number: " & certificate.SerialNumber & vbCrLf &
                             "Thumbprint: " & certificate.Thumbprint
        ats.MessageBox(Control.FromHandle(hwndParent), text, MsgBoxStyle.Information, ats.msgboxtitle)
    End Sub

End Class
