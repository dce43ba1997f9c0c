' Reads a game modification's display metadata (title, description, author, website) from the
' descriptor file that its parent game uses, and starts the game with arguments that select the
' modification. The constructor picks a parser from the parent's name and fills the private
' fields. It then passes each non-empty value through EliminateSpecialCharacter and LTrim. The
' getters expose the results, and Launch reuses the name and the Parent paths to build a process.
' Option Compare Text makes every equality test, Select Case match and InStr without a compare
' argument in this file case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Xml
Imports System.Text

Public Class Modification

    ''' <summary>
    ''' Stored as Short while the constructor receives an Integer, so an index outside the Short
    ''' range raises an overflow that the constructor's handler logs.
    ''' </summary>
    Private pIndex As Short
    Private pName As String
    Private pTitle As String
    Private pDescription As String
    Private pAuthor As String
    Private pWebsite As String
    Private pCommandLine As String
    ''' <summary>
    ''' Supplies the name that selects both the parser and the launch arguments, and PathName and
    ''' GetWorkingPath, which locate descriptor files and the executable.
    ''' </summary>
    Public Parent As Game

    ''' <summary>
    ''' Returns the Short converted implicitly to text, e.g. 3 becomes "3".
    ''' </summary>
    Public Function GetIndex() As String
        Return pIndex
    End Function
    Public Function GetName() As String
        Return pName
    End Function
    Public Function GetTitle() As String
        Return pTitle
    End Function
    Public Function GetDescription() As String
        Return pDescription
    End Function
    Public Function GetAuthor() As String
        Return pAuthor
    End Function
    Public Function GetWebsite() As String
        Return pWebsite
    End Function

    ''' <summary>
    ''' Never throws to the caller: any failure jumps to ErrHandler, which closes the open reader
    ''' and logs. Fields read so far are kept and the rest stay Nothing. A parent name with no
    ''' matching case leaves every metadata field empty.
    ''' </summary>
    Public Sub New(ByVal ModName As String, ByVal Game As Game, ByVal Index As Integer)
        On Error GoTo ErrHandler
        Dim FileReader As StreamReader
        ' Name, parent and index are assigned before any file access, so they survive a parse
        ' failure.
        pName = ModName
        Parent = Game
        pIndex = Index
        Select Case Parent.GetName()
            Case "Unreal Tournament 2004"
                ' The ini path drops the last 17 characters of the executable path and appends the
                ' mod folder; only keys of the Mod section are read, and other keys are skipped.
                Dim ini As New IniFile.IniFile(Left(Parent.PathName, Len(Parent.PathName) - 17) & "\" & pName & "\UT2K4Mod.ini", True)
                For Each Section As IniFile.Section In ini.GetSections()
                    If Section.Name = "Mod" Then
                        For Each K As IniFile.Key In ini.GetKeys("Mod")
                            Select Case K.Name
                                Case "ModTitle"
                                    pTitle = K.Value
                                Case "ModDesc"
                                    pDescription = K.Value
                                Case "ModURL"
                                    pWebsite = K.Value
                                Case "ModCmdLine"
                                    pCommandLine = K.Value
                                Case Else : Continue For
                            End Select
                        Next
                    End If
                Next
            Case "Half-Life²"
                ' No separator is inserted before SteamApps, so the working path must already end
                ' with one.
                FileReader = New StreamReader(Parent.GetWorkingPath & "SteamApps\SourceMods\" & pName & "\gameinfo.txt", Encoding.Default)
                Dim Line, code As String
                ' Loop Until runs the body at least once. A blank line triggers one extra
                ' ReadLine, so a single blank line is skipped. On an empty file ReadLine yields
                ' Nothing, which equals an empty string here, so nothing is assigned.
                Do
                    Line = FileReader.ReadLine()
                    If Line = "" Then Line = FileReader.ReadLine()
                    If Line <> "" Then
                        ' Extracts the key token: quotes are removed and tabs become '|', and the
                        ' text is cut at the first '|' found from position 2. Example:
                        ' <tab>game<tab>"My Mod" gives |game|.
                        code = Left(Replace(Replace(Replace(Trim(Line), """", ""), " ", ""), vbTab, "|"), InStr(2, Replace(Replace(Replace(Trim(Line), """", ""), " ", "-"), vbTab, "|"), "|"))
                        If code = "" Then
                            ' When no '|' is found from position 2, the cut is retried against a
                            ' quote character instead.
                            code = Left(Replace(Replace(Replace(Trim(Line), """", ""), " ", ""), vbTab, "|"), InStr(2, Replace(Replace(Replace(Trim(Line), """", ""), " ", "-"), vbTab, "|"), """"))
                        End If
                        ' '|' and spaces are stripped before matching, and both bare and quoted
                        ' key forms are accepted.
                        Select Case Replace(Replace(code, "|", ""), " ", "")
                            Case "game", """game"""
                                ' Keeps the text after the first quote found from position 2, then
                                ' drops all quotes: in <tab>game<tab>"My Mod" that quote is at
                                ' position 7, leaving My Mod.
                                pTitle = Replace(Right(Trim(Line), Len(Trim(Line)) - InStr(2, Trim(Line), """")), """", "")
                            Case "developerurl", """developerurl"""
                                pWebsite = Replace(Right(Trim(Line), Len(Trim(Line)) - InStr(2, Trim(Line), """")), """", "")
                            Case "developer", """developer"""
                                ' The developer value is stored as the description. The cut
                                ' follows the first case-insensitive occurrence of the key plus
                                ' its length, e.g. developer at position 2 with length 9 keeps the
                                ' text from position 12 on.
                                pDescription = Replace(Right(Trim(Line), Len(Trim(Line)) - InStr(Trim(Line), Replace(Replace(code, "|", ""), " ", ""), CompareMethod.Text) - Len(Replace(Replace(code, "|", ""), " ", ""))), """", "")
                        End Select
                    End If
                Loop Until FileReader.Peek = -1
                FileReader.Close()

            Case "Half-Life"
                ' Each liblist.gam line is a key, a space and a value, and the key is the text
                ' before the first space.
                FileReader = New StreamReader(Parent.GetWorkingPath & pName & "\liblist.gam", Encoding.Default)
                Dim Line, Code As String
                Do
                    Line = FileReader.ReadLine()
                    If Line <> "" Then
                        ' A non-empty line without a space makes InStr return 0 and Left receive
                        ' -1, which raises an error and ends parsing through ErrHandler.
                        Code = Left(Line, InStr(Line, " ") - 1)
                        Select Case Code
                            Case "game"
                                ' Example: game "My Mod" yields "My Mod" here; the surrounding
                                ' quotes are removed in the cleanup below.
                                pTitle = Right(Line, Len(Line) - InStr(Line, " "))
                            Case "url_info"
                                pWebsite = Right(Line, Len(Line) - InStr(Line, " "))
                        End Select
                    End If
                Loop Until FileReader.Peek = -1
                FileReader.Close()
            Case "Battlefield 1942"
                ' The init.con path drops the last 10 characters of the executable path before
                ' adding Mods and the mod name.
                FileReader = New StreamReader(Left(Parent.PathName, Len(Parent.PathName) - 10) & "\Mods\" & pName & "\init.con", Encoding.Default)
                Dim Line, Code As String
                Do
                    Line = FileReader.ReadLine()
                    If Line = "" Then Line = FileReader.ReadLine()
                    If Line <> "" Then
                        Code = Left(Line, InStr(Line, " ") - 1)
                        Select Case Code
                            ' The title keeps its quotes until the final cleanup, while URL and
                            ' info lose every quote immediately, e.g. game.setCustomGameUrl "a b"
                            ' yields a b.
                            Case "game.SetCustomGameName"
                                pTitle = Right(Line, Len(Line) - InStr(Line, " "))
                            Case "game.setCustomGameUrl"
                                pWebsite = Replace(Right(Line, Len(Line) - InStr(Line, " ")), """", "")
                            Case "game.setCustomGameInfo"
                                pDescription = Replace(Right(Line, Len(Line) - InStr(Line, " ")), """", "")
                        End Select
                    End If
                Loop Until FileReader.Peek = -1
                FileReader.Close()
            ' Parses the same init.con layout with the same key handling as the branch above.
            Case "BFV"
                FileReader = New StreamReader(Left(Parent.PathName, Len(Parent.PathName) - 10) & "\Mods\" & pName & "\init.con", Encoding.Default)
                Dim Line, Code As String
                Do
                    Line = FileReader.ReadLine()
                    If Line = "" Then Line = FileReader.ReadLine()
                    If Line <> "" Then
                        Code = Left(Line, InStr(Line, " ") - 1)
                        Select Case Code
                            Case "game.SetCustomGameName"
                                pTitle = Right(Line, Len(Line) - InStr(Line, " "))
                            Case "game.setCustomGameUrl"
                                pWebsite = Replace(Right(Line, Len(Line) - InStr(Line, " ")), """", "")
                            Case "game.setCustomGameInfo"
                                pDescription = Replace(Right(Line, Len(Line) - InStr(Line, " ")), """", "")
                        End Select
                    End If
                Loop Until FileReader.Peek = -1
                FileReader.Close()
            Case "Battlefield 2"
                Dim XmlDoc As New XmlDocument()
                ' Takes the inner text of the first title, desc and url elements anywhere under
                ' the root. If one is missing, NodeList(0) is Nothing, reading InnerText raises an
                ' error, and the later fields stay unset.
                XmlDoc.Load(Parent.GetWorkingPath + "\Mods\" & pName & "\Mod.desc")
                Dim NodeList As XmlNodeList

                NodeList = XmlDoc.DocumentElement.GetElementsByTagName("title")
                pTitle = NodeList(0).InnerText

                NodeList = XmlDoc.DocumentElement.GetElementsByTagName("desc")
                pDescription = NodeList(0).InnerText

                NodeList = XmlDoc.DocumentElement.GetElementsByTagName("url")
                pWebsite = NodeList(0).InnerText
                XmlDoc = Nothing
                NodeList = Nothing

            Case "Serious Sam : 2nd Encounter"
                ' The .des file sits in Mods next to the mod name, under the working path minus
                ' its last 4 characters. Each non-blank line overwrites pTitle, so the last one
                ' wins.
                FileReader = New StreamReader(Left(Parent.GetWorkingPath, Len(Parent.GetWorkingPath) - 4) & "Mods\" & pName & ".des", Encoding.Default)
                Dim Line As String
                Do
                    Line = FileReader.ReadLine()
                    If Line = "" Then Line = FileReader.ReadLine()
                    If Line <> "" Then
                        pTitle = Line
                    End If
                Loop Until FileReader.Peek = -1
                FileReader.Close()

            Case "Quake 3", "Quake 4", "Doom 3", "Enemy Territory"
                ' The last non-blank line of description.txt becomes the title.
                FileReader = New StreamReader(Parent.GetWorkingPath & pName & "\description.txt", Encoding.Default)
                Dim Line As String
                Do
                    Line = FileReader.ReadLine()
                    If Line = "" Then Line = FileReader.ReadLine()
                    If Line <> "" Then
                        pTitle = Line
                        ' Removes caret-digit sequences ^0 to ^10. Because ^1 is removed before
                        ' ^10, a ^10 leaves a stray 0. Example: ^1Red^7Mod becomes RedMod.
                        For I As Integer = 0 To 10
                            pTitle = Replace(pTitle, "^" & I, "")
                        Next
                    End If
                Loop Until FileReader.Peek = -1
                FileReader.Close()
            Case "Far Cry"
                ' moddesc.txt holds _Key_=value or _Key_ = value lines; the path drops the last 16
                ' characters of the executable path.
                FileReader = New StreamReader(Left(Parent.PathName, Len(Parent.PathName) - 16) & "\Mods\" & pName & "\moddesc.txt", Encoding.Default)
                Dim Line, Code As String
                Do
                    Line = FileReader.ReadLine()
                    If Line = "" Then Line = FileReader.ReadLine()
                    If Line <> "" Then
                        ' Code keeps the key together with its '='; a line without '=' gives an
                        ' empty Code and falls to Case Else.
                        Code = Left(Line, InStr(Line, "="))
                        Select Case Code
                            Case "_Title_="
                                ' Example: _Title_ = "Cool" keeps ' "Cool"' after the '=', then
                                ' quotes and the leading space are dropped, giving Cool.
                                pTitle = LTrim(Replace(Right(Line, Len(Line) - InStr(Line, "=")), """", ""))
                            Case "_Title_ ="
                                pTitle = LTrim(Replace(Right(Line, Len(Line) - InStr(Line, "=")), """", ""))
                            Case "_Website_="
                                pWebsite = LTrim(Replace(Right(Line, Len(Line) - InStr(Line, "=")), """", ""))
                            Case "_Website_ ="
                                pWebsite = LTrim(Replace(Right(Line, Len(Line) - InStr(Line, "=")), """", ""))
                            Case "_Description_="
                                pDescription = LTrim(Replace(Right(Line, Len(Line) - InStr(Line, "=")), """", ""))
                            Case "_Description_ ="
                                pDescription = LTrim(Replace(Right(Line, Len(Line) - InStr(Line, "=")), """", ""))
                            Case "_Author_="
                                pAuthor = LTrim(Replace(Right(Line, Len(Line) - InStr(Line, "=")), """", ""))
                            Case "_Author_ ="
                                pAuthor = LTrim(Replace(Right(Line, Len(Line) - InStr(Line, "=")), """", ""))
                            ' Continue Do jumps to the Loop Until test, so version lines are
                            ' ignored and end of file still stops the loop.
                            Case "_Version_ =", "_Version_="
                                Continue Do
                            Case Else
                                ' Any other line, such as continuation text, is appended after a
                                ' space; if the description was empty, the cleanup's LTrim removes
                                ' that leading space.
                                pDescription &= " " & Line
                        End Select
                    End If
                Loop Until FileReader.Peek = -1
                FileReader.Close()
        End Select
        ' A title that is Nothing compares equal to an empty string here, so the Else branch
        ' stores a real empty string. After a normal exit GetTitle never returns Nothing, while
        ' description, author and website may.
        If pTitle <> "" Then
            pTitle = LTrim(EliminateSpecialCharacter(pTitle))
        Else
            pTitle = ""
        End If
        If pDescription <> "" Then
            pDescription = LTrim(EliminateSpecialCharacter(pDescription))
        End If
        If pAuthor <> "" Then
            pAuthor = LTrim(EliminateSpecialCharacter(pAuthor))
        End If
        If pWebsite <> "" Then
            pWebsite = LTrim(EliminateSpecialCharacter(pWebsite))
        End If
        Exit Sub
ErrHandler:
        ' FileReader is Nothing for the INI and XML branches, so only a reader that was opened is
        ' closed.
        If Not FileReader Is Nothing Then FileReader.Close()
        Logs.LogMessage("Mod.new" & vbTab & _
                "Erreur : " & Err.Number & vbTab & _
                "Description : " & Err.Description & vbTab & _
                "Ligne : " & Err.Erl & vbTab & _
                "Source : " & Err.Source)
    End Sub
    ''' <summary>
    ''' Strips at most one leading and one trailing double quote and keeps inner ones, e.g. "abc"
    ''' becomes abc and ""x"" becomes "x"; Nothing input returns Nothing.
    ''' </summary>
    Private Function EliminateSpecialCharacter(ByVal Line As String) As String
        On Error GoTo ErrHandler
        If Line IsNot Nothing Then
            Dim TmpVal As String
            TmpVal = IIf(Left(Line, 1) = """", Right(Line, Len(Line) - 1), Line)
            TmpVal = IIf(Right(TmpVal, 1) = """", Left(TmpVal, Len(TmpVal) - 1), TmpVal)
            Return TmpVal
        End If
        Exit Function
ErrHandler:
        Logs.LogMessage("Mod.EliminateSpecialCharacter" & vbTab & _
                "Erreur : " & Err.Number & vbTab & _
                "Description : " & Err.Description & vbTab & _
                "Ligne : " & Err.Erl & vbTab & _
                "Source : " & Err.Source)
    End Function
    ''' <summary>
    ''' Starts the parent executable from the working directory with arguments that select this mod.
    ''' Close then releases the Process handle without waiting for or stopping the game. Unmatched
    ''' games start with no arguments, and failures are logged rather than thrown.
    ''' </summary>
    Public Sub Launch()
        On Error GoTo ErrHandler
        Dim P As New Process
        With P
            .StartInfo.FileName = Parent.PathName
            .StartInfo.WorkingDirectory = Parent.GetWorkingPath
            Select Case Parent.GetName()
                Case "Unreal Tournament 2004"
                    .StartInfo.Arguments = " -mod=" & pName
                Case "Battlefield 1942"
                    .StartInfo.Arguments = " +game " & pName
                Case "Battlefield 2"
                    .StartInfo.Arguments = " +modPath mods/" & pName
                Case "Half-Life"
                    ' The executable is replaced by a launcher four directory levels above the
                    ' game executable, which receives an application id and -game.
                    .StartInfo.FileName = System.IO.Directory.GetParent(System.IO.Directory.GetParent(System.IO.Directory.GetParent(System.IO.Directory.GetParent(Parent.PathName).ToString()).ToString()).ToString()).ToString() & "\Steam.exe"
                    If Process.GetProcessesByName("Steam") Is Nothing Then .Start()
                    .StartInfo.Arguments = " -applaunch 70 -game " & pName
                Case "Half-Life²"
                    If Process.GetProcessesByName("Steam") Is Nothing Then .Start()
                    ' The mod path is quoted so that a working path containing spaces stays one
                    ' argument.
                    .StartInfo.Arguments = " -applaunch 320 -game """ & Parent.GetWorkingPath & "SteamApps\SourceMods\" & pName & """"
                Case "Far Cry"
                    .StartInfo.Arguments = " -MOD:" & pName
                Case "Quake 3", "Enemy Territory", "Doom 3", "Quake 4"
                    .StartInfo.Arguments = " +set fs_game " & pName
                Case "Serious Sam : 2nd Encounter"
                    .StartInfo.Arguments = " +game " & pName
                Case "CnC Generals", "CnC Generals : Zero Hour"
                    ' The name is passed with a .big extension appended.
                    .StartInfo.Arguments = " -mod " & pName & ".big"
            End Select
            .Start()
            .Close()
        End With
        P = Nothing
        Exit Sub
ErrHandler:
        Logs.LogMessage("Mod.Launch" & vbTab & _
                "Erreur : " & Err.Number & vbTab & _
                "Description : " & Err.Description & vbTab & _
                "Ligne : " & Err.Erl & vbTab & _
                "Source : " & Err.Source)
    End Sub
    Public Sub Destroy()

    End Sub

End Class
