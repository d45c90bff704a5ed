Imports System.Net.Sockets

''' <summary>
''' The vendor's site stand-in (stubs/vendor, with MySql.Data.dll and mysqldump.exe from the build)
''' served on the port of the SitoFornitore setting while the test runs; V.txt and Vagg.txt can be
''' published with other numbers.
''' </summary>
Public NotInheritable Class Sito
    Implements IDisposable

    ''' <summary>
    ''' This is the python3 http.server process. Dispose kills it, which frees the port for the next
    ''' Sito.
    ''' </summary>
    Private ReadOnly Server As Process
    Public ReadOnly Software As String

    Public Sub New(Optional ByVal versione As String = Nothing, Optional ByVal versioneAgg As String = Nothing)
        ' Each instance serves its own copy of the vendor folder, so published V.txt and Vagg.txt
        ' never change the one in the program folder.
        Dim radice = Programma.NuovaCartella() & "/sito"
        My.Computer.FileSystem.CopyDirectory(Programma.Cartella & "/vendor", radice)
        Software = radice & "/public/Software"
        ' The build's own files are published, so Scaricato can compare the downloads byte for
        ' byte.
        File.Copy(Programma.Cartella & "/MySql.Data.dll", Software & "/MySql.Data.dll", True)
        File.Copy(Programma.Cartella & "/mysqldump.exe", Software & "/mysqldump.exe", True)
        ' With Nothing, the copied vendor folder's own file stays as it is.
        If versione IsNot Nothing Then File.WriteAllText(Software & "/EvlaLio/V.txt", versione & vbCrLf)
        If versioneAgg IsNot Nothing Then File.WriteAllText(Software & "/Vagg.txt", versioneAgg & vbCrLf)
        Dim indirizzo As New Uri(Configuration.ConfigurationManager.AppSettings("SitoFornitore"))
        ' Output and error are redirected and read asynchronously, so the server's request log
        ' cannot fill a pipe and block it.
        Server = Process.Start(New ProcessStartInfo("python3", "-m http.server " & indirizzo.Port & " --bind " & indirizzo.Host & " --directory """ & radice & """") With {.UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True})
        Server.BeginErrorReadLine()
        Server.BeginOutputReadLine()
        ' The process starts before it listens, so the constructor returns only once a TCP
        ' connection to the host and port succeeds.
        Programma.Attendi(Function()
                              Try
                                  Using prova As New TcpClient(indirizzo.Host, indirizzo.Port)
                                      Return True
                                  End Using
                              Catch ex As SocketException
                                  Return False
                              End Try
                          End Function, "il sito del fornitore")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Kill()
        ' Waiting for the exit ensures the port is released before another Sito binds it.
        Server.WaitForExit()
    End Sub
End Class
