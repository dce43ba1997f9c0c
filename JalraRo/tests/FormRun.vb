Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text
Imports System.Threading.Tasks

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs Form1 as the program does: shown, in a working folder of its own that holds what the
''' build ships beside JalraRo.exe, and, when given, a JalraRo.ini. The test drives it as a user
''' would: clicks, a file dialog answered, the web addresses it opens recorded.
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

    ''' <summary>A game folder holding a script named as the game's executable, which records
    ''' its working folder and its arguments. Returns the game's path as JalraRo keeps it.</summary>
    Public Function MakeGame(ByVal GameFolder As String, ByVal Executable As String) As String
        Dim Full As String = Path.Combine(Folder, "games", GameFolder)
        Directory.CreateDirectory(Full)
        MakeExecutable(Path.Combine(Full, Executable), "echo ""$(pwd -P) $*"" > " & Path.Combine(Folder, "launched.txt"))
        ' Mono keeps the last "\" of the working folder that Launch passes, so it enters this link.
        Process.Start(New ProcessStartInfo("/bin/ln", "-s '" & Path.GetFileName(Full) & "' '" & Full & "\'") With {.UseShellExecute = False}).WaitForExit()
        Return Folder & "\games\" & GameFolder.Replace("/", "\") & "\" & Executable
    End Function

    Public Function Launched() As String
        Dim Record As String = Path.Combine(Folder, "launched.txt")
        For Wait As Integer = 1 To 100
            If File.Exists(Record) AndAlso File.ReadAllText(Record).EndsWith(vbLf) Then Return File.ReadAllText(Record).TrimEnd()
            Threading.Thread.Sleep(50)
        Next
        Return Nothing
    End Function

    Public Function Row(ByVal Game As String) As ListViewItem
        Return Form.ListView1.Items.Cast(Of ListViewItem).First(Function(I) I.SubItems(2).Text = Game)
    End Function

    Public Sub SelectGame(ByVal Game As String)
        Row(Game).Focused = True
        Row(Game).Selected = True
    End Sub

    Public Shared Sub Click(ByVal Target As Control)
        Raise(Target, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Raises one of Target's events, such as OnMouseDown, as Windows Forms does.</summary>
    Public Shared Sub Raise(ByVal Target As Control, ByVal OnEvent As String, ByVal Args As EventArgs)
        GetType(Control).GetMethod(OnEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, {Args})
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks the browse button and answers the file dialog with FileName; returns
    ''' whether a message box followed, which is then closed.</summary>
    Public Function Browse(ByVal FileName As String) As Boolean
        Dim Refused As Boolean
        Dim Answering As New Timer With {.Interval = 200}
        AddHandler Answering.Tick,
            Sub()
                For Each Shown As Form In Application.OpenForms.Cast(Of Form).Where(Function(F) F IsNot Form).ToList()
                    Dim Name As ComboBox = Shown.Controls.OfType(Of ComboBox).FirstOrDefault(Function(C) C.DropDownStyle = ComboBoxStyle.DropDown)
                    If Name Is Nothing Then
                        Refused = True
                        Shown.Close()
                    Else
                        Name.Text = FileName
                        Shown.Controls.OfType(Of Button).First(Function(B) B.Text = "Open").PerformClick()
                    End If
                Next
            End Sub
        Answering.Start()
        Form.btn_browse.PerformClick()
        Answering.Dispose()
        Return Refused
    End Function

    ''' <summary>Which of Addresses the program opens while Action runs. Mono's Process.Start
    ''' first runs an address as a file under the working folder, so a recorder put there at
    ''' each address stands in for the browser and the mail program.</summary>
    Public Function Opened(ByVal Addresses As String(), ByVal Action As Action) As String()
        Dim Record As String = Path.Combine(Folder, "opened.txt")
        For Each Address As String In Addresses
            Dim Recorder As String = Folder & "/" & Address
            Directory.CreateDirectory(Path.GetDirectoryName(Recorder))
            MakeExecutable(Recorder, "echo ""$0"" >> " & Record)
        Next
        Action()
        Threading.Thread.Sleep(500)
        If Not File.Exists(Record) Then Return {}
        Return File.ReadAllLines(Record).Select(Function(Line) Line.Substring(Folder.Length + 1)).ToArray()
    End Function

    Private Shared Sub MakeExecutable(ByVal Script As String, ByVal Body As String)
        File.WriteAllText(Script, "#!/bin/sh" & vbLf & Body & vbLf)
        Process.Start("/bin/chmod", "+x """ & Script & """").WaitForExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A news thread still running would log into the folder of the test after this one.
        If Form.PopulateNewsThread.IsAlive Then Form.PopulateNewsThread.Join()
        Form.Close()
        Form.Dispose()
        Application.DoEvents()
    End Sub
End Class

''' <summary>An HTTP server on 127.0.0.1 that answers Requests requests, one by one, with Body
''' and keeps the last request line.</summary>
Public Class OneRequest
    Private ReadOnly Listener As New TcpListener(IPAddress.Loopback, 0)
    Private ReadOnly Answer As Task
    Private Line As String

    Public Sub New(ByVal Body As String, Optional ByVal Requests As Integer = 1)
        Listener.Start()
        Answer = Task.Run(
            Sub()
                For Request As Integer = 1 To Requests
                    Using Client As TcpClient = Listener.AcceptTcpClient()
                        Dim Stream As NetworkStream = Client.GetStream()
                        Dim Reader As New StreamReader(Stream)
                        Line = Reader.ReadLine()
                        Do While Reader.ReadLine() <> ""
                        Loop
                        Dim Content As Byte() = Encoding.UTF8.GetBytes(Body)
                        Dim Head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Length: " & Content.Length & vbCrLf & vbCrLf)
                        Stream.Write(Head, 0, Head.Length)
                        Stream.Write(Content, 0, Content.Length)
                    End Using
                Next
            End Sub)
    End Sub

    Public ReadOnly Property Address As String
        Get
            Return "http://127.0.0.1:" & CType(Listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    ''' <summary>The last request line, or Nothing when not all the requests came within ten seconds.</summary>
    Public Function RequestLine() As String
        Dim Came As Boolean = Answer.Wait(10000)
        Listener.Stop()
        Return If(Came, Line, Nothing)
    End Function
End Class
