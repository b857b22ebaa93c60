' Stand-in for where an installed PDFCreator puts what its printer receives (namespace
' PDFCreator.ComWrapper): here the folder where the cups-pdf printer "PDFCreator" of
' stubs/printer/run writes its PDFs (the Out key of /etc/cups/cups-pdf.conf).
Imports System.IO

Namespace PDFCreator.ComWrapper

    Public NotInheritable Class Installation

        Private Sub New()
        End Sub

        Private Const CupsPdfConf As String = "/etc/cups/cups-pdf.conf"

        ''' <summary>
        ''' The folder the printer writes its PDFs to: the Out key of cups-pdf.conf with ${HOME}
        ''' read as the home of the user who prints (as cups-pdf reads it: from /etc/passwd), or
        ''' ~/PDF when the file sets none.
        ''' </summary>
        Public Shared ReadOnly Property OutputFolder As String
            Get
                Dim home As String = UserHome()
                Dim out As String = "${HOME}/PDF"
                Try
                    If File.Exists(CupsPdfConf) Then
                        For Each line As String In File.ReadAllLines(CupsPdfConf)
                            Dim l As String = line.Trim()
                            If l.StartsWith("Out ") OrElse l.StartsWith("Out" & vbTab) Then out = l.Substring(3).Trim()
                        Next
                    End If
                Catch ex As IOException
                Catch ex As UnauthorizedAccessException
                End Try
                Return out.Replace("${HOME}", home).Replace("${USER}", Environment.UserName)
            End Get
        End Property

        ' The home folder /etc/passwd gives the user of this process (its uid from /proc/self/status).
        Private Shared Function UserHome() As String
            Try
                Dim uid As String = Nothing
                For Each line As String In File.ReadAllLines("/proc/self/status")
                    If line.StartsWith("Uid:") Then uid = line.Substring(4).Trim().Split(ControlChars.Tab, " "c)(0)
                Next
                If uid IsNot Nothing Then
                    For Each line As String In File.ReadAllLines("/etc/passwd")
                        Dim f() As String = line.Split(":"c)
                        If f.Length > 5 AndAlso f(2) = uid Then Return f(5)
                    Next
                End If
            Catch ex As IOException
            Catch ex As UnauthorizedAccessException
            End Try
            Return Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)
        End Function

    End Class

End Namespace
