' Keeps a game launcher's settings and its list of installed games in JalraRo.ini, and turns a
' remote RSS feed into a trimmed local news.xml. The constructor acts only when the INI file is
' missing: it writes default keys, reads them back into the private fields, finds games through
' registry entries listed in Resource1.resx, and saves them as extra sections. PopulateParameters
' loads the JalraRo section into the fields and the other sections into Game objects,
' SaveParameters writes both back, and PopulateNews uses the chosen feed and the proxy fields.
' Methods other than the property accessors catch their own errors and only log them through
' Logs.LogMessage, so a failure is never seen by the caller. Option Compare Text makes the = and
' <> tests and Select Case on key names ignore case.
Option Compare Text

Imports Microsoft.Win32
Imports System.Resources
Imports System.IO
Imports System.Net
Imports IniFile

''' <summary>
''' Holds the launcher settings kept in JalraRo.ini and the games found. It also rebuilds the
''' news feed as news.xml. All files are taken from the working directory.
''' </summary>
Public Class JalraRo

    ''' <summary>
    ''' Filled from the GetNewsInterval key, whose default is 1800000, and written back by
    ''' SaveParameters. This class only stores it and hands it out through the GetNewsInterval
    ''' property.
    ''' </summary>
    Private pGetNewsInterval As Integer
    Private pCurrentDirectory As String

    ''' <summary>
    ''' Created on first use by MyGames(), which most code here goes through. SaveParameters and
    ''' Destroy read the field directly so that they can test it for Nothing.
    ''' </summary>
    Private pMyGames As Collection
    ''' <summary>
    ''' Loaded from text, where "1" or "-1" give True and "0" gives False. SaveParameters writes
    ''' True back as -1.
    ''' </summary>
    Private pGetNewsAtStartup As Boolean

    ''' <summary>
    ''' Follows the same text-to-Boolean rule as pGetNewsAtStartup. When True, PopulateNews
    ''' downloads through a WebProxy built from the four fields below. When False, those fields are
    ''' still kept and saved but play no part in the download.
    ''' </summary>
    Private pBehindProxy As Boolean
    Private pProxyServer As String
    Private pProxyuser As String
    Private pProxyPass As String
    Private pProxyDomain As String

    ''' <summary>
    ''' Also decides which feed key PopulateParameters copies into RssFeeder. Only "English" and
    ''' "French", in any case, select a feed.
    ''' </summary>
    Private pLanguage As String

    ''' <summary>
    ''' Feed address for the current language. It stays Nothing until PopulateParameters reads a
    ''' matching feed key, and changing Language does not update it until PopulateParameters runs
    ''' again.
    ''' </summary>
    Private RssFeeder As String

    Public Sub New()
        ' Each method called below has its own error handler, so a failure in one is logged there
        ' and the next step still runs.
        On Error GoTo Erreur
        ' This is the process working directory, not necessarily the folder of the executable.
        ' JalraRo.ini, news_temp.xml and news.xml all go here.
        pCurrentDirectory = Environment.CurrentDirectory

        ' The file is built only when JalraRo.ini is missing. The order matters: the keys must
        ' exist before PopulateParameters reads them, and DetectGames must fill MyGames before
        ' SaveParameters writes each game as a section. When the file already exists, nothing is
        ' loaded here.
        If Dir(pCurrentDirectory & "\JalraRo.ini") = "" Then
            CreateParamFile()
            PopulateParameters()
            DetectGames()
            SaveParameters()
        End If
        Exit Sub

Erreur:
        Logs.LogMessage("JalraRo.new" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    ''' <summary>
    ''' Returns the folder captured by the constructor, so a later change of the process working
    ''' directory does not move the files this class reads and writes.
    ''' </summary>
    Public Function CurrentDirectory() As String
        On Error GoTo Erreur
        CurrentDirectory = pCurrentDirectory
        Exit Function

Erreur:
        Logs.LogMessage("JalraRo.CurrentDirectory" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Function

    ''' <summary>
    ''' Builds the collection on the first call and again after Destroy, so a caller gets Nothing
    ''' only if creating the collection itself fails.
    ''' </summary>
    Public Function MyGames() As Collection
        On Error GoTo Erreur
        If pMyGames Is Nothing Then
            pMyGames = New Collection
        End If
        MyGames = pMyGames
        Exit Function

Erreur:
        Logs.LogMessage("JalraRo.MyGames" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Function

    Public Sub AddGame(ByVal PathName As String, ByVal Name As String)
        On Error GoTo Erreur
        Dim O As New Game(PathName, Name)
        ' The key is the count before adding plus one, so a third game gets key "3". A Collection
        ' rejects a duplicate key with an error, which goes to the handler, and the game is then
        ' not added.
        MyGames.Add(O, CStr(MyGames.Count + 1))
        O.Destroy()
        O = Nothing
        Exit Sub

Erreur:
        Logs.LogMessage("JalraRo.AddGame" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    ''' <summary>
    ''' Untyped property whose value is stored in the String field. SaveParameters writes it to the
    ''' Language key. RssFeeder is not chosen again until PopulateParameters runs, and that call
    ''' reloads Language from the file.
    ''' </summary>
    Public Property Language()
        Get
            Language = pLanguage
        End Get
        Set(ByVal value)
            pLanguage = value
        End Set
    End Property

    ''' <summary>
    ''' An Integer argument selects by position, counting from 1, not by string key. When nothing
    ''' has been removed, that position equals the key AddGame gave, because the key was the count
    ''' plus one at the time of adding. A position out of range is logged and Nothing is returned.
    ''' </summary>
    Public Function GetGame(ByVal GameId As Integer) As Game
        On Error GoTo Erreur
        GetGame = MyGames(GameId)
        Exit Function

Erreur:
        Logs.LogMessage("JalraRo.GetGame" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Function

    ''' <summary>
    ''' Returns Nothing until PopulateParameters has chosen a feed.
    ''' </summary>
    Public Function GetRssFeeder() As String
        On Error GoTo Erreur
        GetRssFeeder = RssFeeder
        Exit Function

Erreur:
        Logs.LogMessage("JalraRo.GetRssFeeder" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Function

    ''' <summary>
    ''' Writes the JalraRo section with default values: French language, news fetched at startup, no
    ''' proxy, and empty proxy fields.
    ''' </summary>
    Public Sub CreateParamFile()
        On Error GoTo Erreur
        Dim O As New IniFile.IniFile(Me.CurrentDirectory() & "\JalraRo.ini", True)
        O.AddSection("JalraRo", False)
        ' Language must come before the two feed keys, because PopulateParameters picks a feed
        ' only when pLanguage already holds the matching name as it reaches that key.
        O.AddKey("Language", "French", "JalraRo", False, Nothing)
        O.AddKey("English RSSFeeder", "http://www.gamenews.example/RSS/en/news.xml", "JalraRo", False, Nothing)
        O.AddKey("French RSSFeeder", "http://www.gamenews.example/RSS/fr/news.xml", "JalraRo", False, Nothing)
        O.AddKey("GetNewsAtStartup", "1", "JalraRo", False, Nothing)
        O.AddKey("GetNewsInterval", "1800000", "JalraRo", False, Nothing)
        O.AddKey("BehindProxy", "0", "JalraRo", False, Nothing)
        O.AddKey("ProxyServer", "", "JalraRo", False, Nothing)
        O.AddKey("ProxyUser", "", "JalraRo", False, Nothing)
        O.AddKey("ProxyPass", "", "JalraRo", False, Nothing)
        O.AddKey("ProxyDomain", "", "JalraRo", False, Nothing)
        O.Save(pCurrentDirectory & "\JalraRo.ini")
        O = Nothing
        Exit Sub

Erreur:
        Logs.LogMessage("JalraRo.CreateParamFile" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    ''' <summary>
    ''' Returns True when the whole resource list has been read. Any error, such as an entry missing
    ''' one of its separators, stops the scan, closes the reader and returns False, so games after
    ''' that entry are not found. The constructor ignores the result.
    ''' </summary>
    Private Function DetectGames() As Boolean
        Dim GamePath As String
        Dim GameExeSub As String
        On Error GoTo Erreur
        'Lire la liste des clés de registre à détecter
        Dim Entree As DictionaryEntry
        Dim GameId As String
        Dim GameName As String
        Dim Key As String
        Dim Value As String

        Dim GameExe As String

        ' The resource file ships beside the program, so it is found whatever the working directory.
        Dim Reader As New ResXResourceReader(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Resource1.resx"))
        For Each Entree In Reader

            ' Only resource entries whose name starts with "RegKey", in any case, describe a game.
            ' The value holds a hive name, then "²", then the subkey up to "*", then the registry
            ' value name, and optionally "|" followed by a path to append to the value read.
            If Left(Entree.Key, 6) = "RegKey" Then

                ' The part of the resource name that is kept is shorter by the position of "_" in
                ' the value plus 2. Both hive names handled below have "_" at position 5, so 7
                ' characters are dropped, and "RegKey_Alpha" gives "Alpha".
                GameId = Right(Entree.Key, Len(Entree.Key) - InStr(Entree.Value, "_") - 2)
                Key = Left(Entree.Value, InStr(Entree.Value, "²") - 1)
                ' Drops the "²" and also the one character after it. With
                ' "HKEY_CURRENT_USER²\X*Y", the "²" is at position 18, so 19 characters go and
                ' Value becomes "X*Y".
                Value = Right(Entree.Value, Len(Entree.Value) - InStr(Entree.Value, "²") - 1)
                ' GameName holds the registry subkey path, not a display name, and is passed to
                ' GetRegValue as the key to open.
                GameName = Left(Value, InStr(Value, "*") - 1)
                Value = Right(Value, Len(Value) - InStr(Value, "*"))
                ' Without "|", GameExeSub stays empty, so the registry value alone is taken as the
                ' full path.
                If InStr(Value, "|") > 0 Then
                    GameExe = Left(Value, InStr(Value, "|") - 1)
                    GameExeSub = Right(Value, Len(Value) - InStr(Value, "|"))
                Else
                    GameExe = Value
                End If
                Select Case Key

                    Case "HKEY_LOCAL_MACHINE"
                        GamePath = GetRegValue(RegistryHive.LocalMachine, GameName, GameExe)

                    Case "HKEY_CURRENT_USER"
                        GamePath = GetRegValue(RegistryHive.CurrentUser, GameName, GameExe)
                End Select

                ' A game is added only if the joined path names an existing file. For example, a
                ' value of "C:\Games\X" plus "\x.exe" is checked as "C:\Games\X\x.exe".
                If File.Exists(GamePath & GameExeSub) Then
                    Me.AddGame(GamePath & GameExeSub, GameId)
                End If

                ' Cleared so that an entry without "|" does not inherit the sub-path of the entry
                ' before it.
                GameExeSub = ""
            End If

        Next Entree
        Entree = Nothing

        Reader.Close()
        Reader = Nothing
        Return True


' The function value is still its default False here, and that is what the last line returns.
Erreur:
        If Not Reader Is Nothing Then Reader.Close()
        Logs.LogMessage("JalraRo.DetectGames" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
        Return DetectGames
    End Function

    ''' <summary>
    ''' Maps the hive enum to its root key and reads one value from a subkey. The value object is
    ''' converted to String, and a missing subkey or value gives Nothing.
    ''' </summary>
    Public Function GetRegValue(ByVal thisHive As Microsoft.Win32.RegistryHive, _
      ByVal thisKey As String, ByVal thisValueName As String) As String
        ' retourne une valeur de la base de registre
        Dim thisRegHive As RegistryKey
        Dim thisReturn As String
        On Error GoTo Erreur
        Dim thisRegKey As RegistryKey

        Select Case thisHive
            Case RegistryHive.ClassesRoot
                thisRegHive = Registry.ClassesRoot
            Case RegistryHive.CurrentConfig
                thisRegHive = Registry.CurrentConfig
            Case RegistryHive.CurrentUser
                thisRegHive = Registry.CurrentUser
            Case RegistryHive.DynData
                thisRegHive = Registry.DynData
            Case RegistryHive.LocalMachine
                thisRegHive = Registry.LocalMachine
            Case RegistryHive.PerformanceData
                thisRegHive = Registry.PerformanceData
            Case RegistryHive.Users
                thisRegHive = Registry.Users
        End Select

        ' OpenSubKey called with only a name opens the key read-only and returns Nothing when the
        ' key does not exist.
        thisRegKey = thisRegHive.OpenSubKey(thisKey)
        If Not thisRegKey Is Nothing Then
            thisReturn = thisRegKey.GetValue(thisValueName)
            thisRegKey.Close()
        Else
            GetRegValue = "Echec"
        End If

        Return thisReturn


Erreur:
        Logs.LogMessage("JalraRo.GetRegValue" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Function

    ''' <summary>
    ''' Reads the JalraRo keys in file order, then builds a Game for each later section that holds a
    ''' Path key. A value that cannot be converted, such as text in GetNewsInterval, ends the whole
    ''' load, games included. MyGames is not cleared first, so a second call appends the games
    ''' again.
    ''' </summary>
    Public Sub PopulateParameters()
        On Error GoTo Erreur
        Dim O As New IniFile.IniFile(pCurrentDirectory & "\JalraRo.ini", True)

        Dim I As Integer
        Dim J As Integer
        Dim ThisKey As Key
        Dim ThisSection As Section
        For I = 0 To O.GetKeys("JalraRo").Count - 1
            ThisKey = O.GetKeys("JalraRo").Item(I)
            Select Case ThisKey.Name
                ' If Language was "English" when read earlier, this case takes the English feed
                ' and the French case is skipped. Any other language leaves RssFeeder unset.
                Case "English RSSFeeder"
                    If pLanguage = "English" Then
                        RssFeeder = ThisKey.Value
                    End If
                Case "French RSSFeeder"
                    If pLanguage = "French" Then
                        RssFeeder = ThisKey.Value
                    End If
                Case "Language"
                    pLanguage = ThisKey.Value
                Case "ProxyServer"
                    pProxyServer = ThisKey.Value
                Case "ProxyUser"
                    pProxyuser = ThisKey.Value
                Case "ProxyPass"
                    pProxyPass = ThisKey.Value
                Case "BehindProxy"
                    ' Text becomes Boolean here: "1", "-1" or "True" give True, and "0" or "False"
                    ' give False. Any other text fails and jumps to the handler.
                    pBehindProxy = ThisKey.Value
                Case "ProxyDomain"
                    pProxyDomain = ThisKey.Value
                Case "GetNewsAtStartup"
                    pGetNewsAtStartup = ThisKey.Value
                Case "GetNewsInterval"
                    ' Text becomes Integer here, for example "1800000". Non-numeric text, or a
                    ' value beyond the Integer range, fails and jumps to the handler.
                    pGetNewsInterval = ThisKey.Value
            End Select
        Next
        Dim G As Game
        ' Starts at 1 and so skips the first section, which is "JalraRo" when CreateParamFile
        ' made the file. Every later section with a "Path" key becomes a game named after the
        ' section.
        For I = 1 To O.GetSections().Count - 1
            ThisSection = O.GetSections().Item(I)
            For J = 0 To O.GetKeys(ThisSection.Name).Count - 1
                ThisKey = O.GetKeys(ThisSection.Name).Item(J)
                If ThisKey.Name = "Path" Then
                    G = New Game(ThisKey.Value, ThisSection.Name)
                    ' Added without a key, unlike in AddGame, so GetGame reaches these games by
                    ' position only.
                    MyGames.Add(G)
                End If
            Next
        Next

        ThisKey = Nothing
        O = Nothing
        Exit Sub

Erreur:
        Logs.LogMessage("JalraRo.PopulateParameters" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    ''' <summary>
    ''' Writes MyGames and the current settings into the existing file, then saves it. Game sections
    ''' are matched by name, and each one gets a Path key or has its Path key updated. Sections of
    ''' games no longer in MyGames are left as they are.
    ''' </summary>
    Public Sub SaveParameters()
        Dim KeyFounded As Boolean
        Dim SectionFounded As Boolean
        On Error GoTo Erreur
        Dim ThisKey As Key
        Dim thisgame As Game
        Dim O As New IniFile.IniFile(pCurrentDirectory & "\JalraRo.ini", True)

        Dim ThisSection As Section
        'sauvegarde des jeux MyGames
        If Not pMyGames Is Nothing Then
            For Each thisgame In pMyGames
                For Each ThisSection In O.GetSections()
                    If ThisSection.Name = thisgame.GetName() Then
                        SectionFounded = True
                    End If
                Next
                If Not SectionFounded Then
                    O.AddSection(thisgame.GetName(), False)
                End If
                ' A section that has just been added has no keys, so Path is added directly.
                ' Otherwise an existing Path key is found and updated in place.
                If O.GetKeys(thisgame.GetName()).Count = 0 Then
                    O.AddKey("Path", thisgame.PathName, thisgame.GetName(), False, Nothing)
                Else
                    For Each ThisKey In O.GetKeys(thisgame.GetName())
                        If ThisKey.Name = "Path" Then
                            KeyFounded = True
                            If ThisKey.Value <> thisgame.PathName Then
                                ThisKey.Value = thisgame.PathName
                            End If
                        End If
                    Next
                    If Not KeyFounded Then
                        O.AddKey("Path", thisgame.PathName, thisgame.GetName(), False, Nothing)
                    End If
                    KeyFounded = False
                End If
                ' Both flags are reset after each game so that one game's match does not carry
                ' over to the next.
                SectionFounded = False
            Next
            thisgame = Nothing
        End If
        ' SectionFounded is False at this point, either reset in the game loop or never set when
        ' there are no games, so this search starts clean.
        For Each ThisSection In O.GetSections()
            If ThisSection.Name = "JalraRo" Then
                SectionFounded = True
            End If
        Next
        If Not SectionFounded Then
            O.AddSection("JalraRo", False)
        End If
        ' A section with no keys is filled with the defaults, not with the fields. Values set in
        ' memory therefore reach the file only when their keys already exist.
        If O.GetKeys("JalraRo").Count = 0 Then

            O.AddKey("Language", "French", "JalraRo", False, Nothing)
            O.AddKey("English RSSFeeder", "http://www.gamenews.example/RSS/en/news.xml", "JalraRo", False, Nothing)
            O.AddKey("French RSSFeeder", "http://www.gamenews.example/RSS/fr/news.xml", "JalraRo", False, Nothing)
            O.AddKey("GetNewsInterval", "1800000", "JalraRo", False, Nothing)
            O.AddKey("GetNewsAtStartup", "1", "JalraRo", False, Nothing)
            O.AddKey("BehindProxy", "0", "JalraRo", False, Nothing)
            O.AddKey("ProxyServer", "", "JalraRo", False, Nothing)
            O.AddKey("ProxyUser", "", "JalraRo", False, Nothing)
            O.AddKey("ProxyPass", "", "JalraRo", False, Nothing)
            O.AddKey("ProxyDomain", "", "JalraRo", False, Nothing)

        Else

            Dim L As Boolean
            Dim EF As Boolean
            Dim FF As Boolean
            Dim GI As Boolean
            Dim G As Boolean
            Dim BP As Boolean

            Dim PS As Boolean
            Dim PU As Boolean
            Dim PP As Boolean
            Dim PD As Boolean

            ' The flags record which keys are present. Each present key is overwritten from its
            ' field, except the two feed keys, which are only noted and keep their text.
            For Each ThisKey In O.GetKeys("JalraRo")
                Select Case ThisKey.Name
                    Case "Language"
                        L = True
                        ThisKey.Value = pLanguage
                    Case "English RSSFeeder"
                        EF = True
                    Case "French RSSFeeder"
                        FF = True
                    Case "GetNewsAtStartup"

                        G = True
                        ' CInt(True) is -1, so an enabled setting is saved as "-1", which
                        ' PopulateParameters reads back as True.
                        ThisKey.Value = CInt(pGetNewsAtStartup)
                    Case "GetNewsInterval"

                        GI = True
                        ThisKey.Value = pGetNewsInterval
                    Case "BehindProxy"

                        BP = True
                        ThisKey.Value = CInt(pBehindProxy)
                    Case "ProxyServer"
                        PS = True
                        ThisKey.Value = pProxyServer
                    Case "ProxyUser"
                        PU = True
                        ThisKey.Value = pProxyuser
                    Case "ProxyPass"
                        PP = True
                        ThisKey.Value = pProxyPass
                    Case "ProxyDomain"
                        PD = True
                        ThisKey.Value = pProxyDomain
                End Select

            Next
            ' Each missing key is added with its default value, not with the field's value.
            If Not L Then
                O.AddKey("Language", "French", "JalraRo", False, Nothing)
            End If
            If Not EF Then
                O.AddKey("English RSSFeeder", "http://www.gamenews.example/RSS/en/news.xml", "JalraRo", False, Nothing)
            End If
            If Not FF Then
                O.AddKey("French RSSFeeder", "http://www.gamenews.example/RSS/fr/news.xml", "JalraRo", False, Nothing)
            End If
            If Not GI Then
                O.AddKey("GetNewsInterval", "1800000", "JalraRo", False, Nothing)
            End If
            If Not G Then
                O.AddKey("GetNewsAtStartup", "1", "JalraRo", False, Nothing)
            End If
            If Not BP Then
                O.AddKey("BehindProxy", "0", "JalraRo", False, Nothing)
            End If
            If Not PS Then
                O.AddKey("ProxyServer", "", "JalraRo", False, Nothing)
            End If
            If Not PU Then
                O.AddKey("ProxyUser", "", "JalraRo", False, Nothing)
            End If
            If Not PP Then
                O.AddKey("ProxyPass", "", "JalraRo", False, Nothing)
            End If
            If Not PD Then
                O.AddKey("ProxyDomain", "", "JalraRo", False, Nothing)
            End If
            SectionFounded = False
        End If

        O.Save(pCurrentDirectory & "\JalraRo.ini")
        O = Nothing
        ThisKey = Nothing
        Exit Sub

Erreur:
        Logs.LogMessage("JalraRo.SaveParameters" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    ''' <summary>
    ''' Fetches the feed at RssFeeder, through a proxy when BehindProxy is set. It then writes
    ''' news.xml with only the channel title, description and link and each item's title and link,
    ''' plus a stylesheet reference. If RssFeeder is still Nothing, the fetch fails and the error is
    ''' only logged.
    ''' </summary>
    Public Sub PopulateNews()
        On Error GoTo Erreur

        Dim xmlDoc As New System.Xml.XmlDocument
        Dim xmlMainNode As System.Xml.XmlNode
        Dim xmlSubNode As System.Xml.XmlNode
        Dim xmlSubNodesList As System.Xml.XmlNodeList


        Dim classAtt As String
        Dim classValue As String

        Dim hrefValue As String
        Dim hrefAtt As String

        Dim myWebResponse As WebResponse
        Dim MySr As StreamReader
        Dim MySw As StreamWriter
        ' Cleared before any load so that references in the feed to external DTDs or entities are
        ' not fetched.
        xmlDoc.XmlResolver = Nothing
        If pBehindProxy = True Then


            ' The True argument makes local addresses bypass the proxy.
            Dim myProxy As New WebProxy(pProxyServer, True)
            myProxy.Credentials = New NetworkCredential(pProxyuser, pProxyPass, pProxyDomain)
            ' Create a new request to the mentioned URL.
            Dim myWebRequest As WebRequest = WebRequest.Create(RssFeeder)
            myWebRequest.Proxy = myProxy
            ' Get the associated response.
            myWebResponse = myWebRequest.GetResponse()
            ' Read the response stream.
            Dim responseStream As Stream = myWebResponse.GetResponseStream()

            MySr = New StreamReader(responseStream)
            ' The raw response goes to news_temp.xml, overwriting it on each call, and the file is
            ' kept afterward.
            MySw = New StreamWriter(pCurrentDirectory & "\news_temp.xml")

            MySw.Write(MySr.ReadToEnd())

            ' Closing the writer flushes the text to disk, so xmlDoc.Load below reads the complete
            ' response.
            responseStream.Close()
            MySr.Close()
            MySw.Close()
            myWebResponse.Close()
            xmlDoc.Load(pCurrentDirectory & "\news_temp.xml")

            myProxy = Nothing
            myWebRequest = Nothing
            myWebResponse = Nothing
            responseStream = Nothing

            MySr = Nothing
            MySw = Nothing

        Else
            ' Without a proxy, XmlDocument fetches the address itself and nothing is written to
            ' news_temp.xml.
            xmlDoc.Load(RssFeeder)
        End If


        Dim uniEncoding As New System.Text.UnicodeEncoding()
        ' UnicodeEncoding makes news.xml UTF-16, and the declaration written by WriteStartDocument
        ' states that encoding. The file is overwritten on each call.
        Dim xmlWriter As New System.Xml.XmlTextWriter(pCurrentDirectory & "\news.xml", uniEncoding)

        xmlWriter.Formatting = System.Xml.Formatting.Indented
        xmlWriter.Indentation = 3
        xmlWriter.WriteStartDocument()


        classAtt = " type="
        classValue = """text/xsl"""

        hrefAtt = "href="
        hrefValue = """news.xsl"""

        ' The pieces join to href="news.xsl" type="text/xsl", the data of an xml-stylesheet
        ' instruction naming news.xsl relative to news.xml.
        xmlWriter.WriteProcessingInstruction("xml-stylesheet", hrefAtt & hrefValue & classAtt & classValue)


        xmlWriter.WriteStartElement("rss")
        xmlWriter.WriteStartElement("channel")


        ' GetElementsByTagName searches the whole document in order, so item 0 is the first title
        ' anywhere in the feed. If a tag is missing, item 0 is Nothing, and the handler ends the
        ' write with news.xml left incomplete.
        xmlSubNodesList = xmlDoc.DocumentElement.GetElementsByTagName("title")
        xmlWriter.WriteElementString("title", xmlSubNodesList(0).InnerText)

        xmlSubNodesList = xmlDoc.DocumentElement.GetElementsByTagName("description")
        xmlWriter.WriteElementString("description", xmlSubNodesList(0).InnerText)

        xmlSubNodesList = xmlDoc.DocumentElement.GetElementsByTagName("link")
        xmlWriter.WriteElementString("link", xmlSubNodesList(0).InnerText)

        xmlSubNodesList = xmlDoc.DocumentElement.GetElementsByTagName("item")

        ' Items keep their order. Only title and link children are copied, matched by local name
        ' so that any prefix is ignored. An item with neither still becomes an empty item element.
        For Each xmlMainNode In xmlSubNodesList
            xmlWriter.WriteStartElement("item")

            For Each xmlSubNode In xmlMainNode.ChildNodes

                Select Case xmlSubNode.LocalName
                    Case "title"
                        xmlWriter.WriteElementString("title", xmlSubNode.InnerText)
                    Case "link"
                        xmlWriter.WriteElementString("link", xmlSubNode.InnerText)
                End Select

            Next xmlSubNode
            xmlWriter.WriteEndElement()
        Next xmlMainNode

        xmlWriter.WriteEndElement()
        xmlWriter.WriteEndElement()
        xmlWriter.Close()

        xmlWriter = Nothing
        uniEncoding = Nothing
        xmlDoc = Nothing
        xmlMainNode = Nothing
        xmlSubNode = Nothing
        xmlSubNodesList = Nothing

        Exit Sub

Erreur:
        ' Whatever was opened before the error is closed, so neither the connection nor a file stays
        ' open.
        If Not MySr Is Nothing Then MySr.Close()
        If Not MySw Is Nothing Then MySw.Close()
        If Not myWebResponse Is Nothing Then myWebResponse.Close()
        If Not xmlWriter Is Nothing Then xmlWriter.Close()
        Logs.LogMessage("JalraRo.PopulateNews" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    ''' <summary>
    ''' Untyped, so a value that is set is converted into the Integer field. Non-numeric text raises
    ''' an error straight to the caller, because the property has no handler. A change reaches the
    ''' file only through SaveParameters.
    ''' </summary>
    Public Property GetNewsInterval()
        Get
            GetNewsInterval = pGetNewsInterval
        End Get
        Set(ByVal value)
            pGetNewsInterval = value
        End Set
    End Property

    Public Property GetNewsAtStartup()
        Get
            GetNewsAtStartup = pGetNewsAtStartup
        End Get
        Set(ByVal value)
            pGetNewsAtStartup = value
        End Set
    End Property

    ''' <summary>
    ''' A value that is set is converted to Boolean on storing, so 1 gives True. The next
    ''' PopulateNews call uses it to decide whether to go through the proxy.
    ''' </summary>
    Public Property BehindProxy()
        Get
            BehindProxy = pBehindProxy
        End Get
        Set(ByVal value)
            pBehindProxy = value
        End Set
    End Property

    Public Property ProxyServer()
        Get
            ProxyServer = pProxyServer
        End Get
        Set(ByVal value)
            pProxyServer = value
        End Set
    End Property

    Public Property ProxyUser()
        Get
            ProxyUser = pProxyuser
        End Get
        Set(ByVal value)
            pProxyuser = value
        End Set
    End Property

    ''' <summary>
    ''' Kept in memory and written to the INI file as plain text by SaveParameters.
    ''' </summary>
    Public Property ProxyPass()
        Get
            ProxyPass = pProxyPass
        End Get
        Set(ByVal value)
            pProxyPass = value
        End Set
    End Property

    Public Property ProxyDomain()
        Get
            ProxyDomain = pProxyDomain
        End Get
        Set(ByVal value)
            pProxyDomain = value
        End Set
    End Property

    ''' <summary>
    ''' Calls Destroy on each game and drops the collection. A later MyGames() call starts a new
    ''' empty collection, and the settings fields keep their values.
    ''' </summary>
    Public Sub Destroy()
        On Error GoTo Erreur
        If Not pMyGames Is Nothing Then
            Dim G As Game
            For Each G In pMyGames
                G.Destroy()
                G = Nothing
            Next
            pMyGames = Nothing
        End If
        Exit Sub

Erreur:
        Logs.LogMessage("JalraRo.Destroy" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

End Class
