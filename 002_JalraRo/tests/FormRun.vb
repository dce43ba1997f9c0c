<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs Form1 as the program does: shown, in a working folder of its own that holds what the
''' build ships beside JalraRo.exe, and, when given, a JalraRo.ini.
''' </summary>
Public Class FormRun
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "jalraro-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Form As Form1

    Public Sub New(Optional ByVal Ini As String = Nothing)
        Directory.CreateDirectory(Folder)
        For Each Shipped As String In {"Resource1.resx", "news.xsl"}
            Dim Built As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Shipped)
            If File.Exists(Built) Then File.Copy(Built, Path.Combine(Folder, Shipped))
        Next
        If Ini IsNot Nothing Then File.WriteAllText(Path.Combine(Folder, "JalraRo.ini"), Ini)
        Environment.CurrentDirectory = Folder
        Form = New Form1
        Form.Show()
        Application.DoEvents()
    End Sub

    Public Function IniLines() As String()
        Return File.ReadAllLines(Path.Combine(Folder, "JalraRo.ini"))
    End Function

    Public Function Log() As String
        Dim Logs As String = Path.Combine(Folder, "Logs")
        If Not Directory.Exists(Logs) Then Return ""
        Return String.Join("", Directory.GetFiles(Logs).Select(Function(F) File.ReadAllText(F)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Close()
        Form.Dispose()
        Application.DoEvents()
    End Sub
End Class
