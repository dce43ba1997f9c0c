' Drives the launcher's game and mod browsing. Clicking a game fills a properties panel, Button3
' swaps to the chosen game's mods, and the previous and next labels step through whichever list is
' showing. A mod is found again from its list text by scanning every game in obj.MyGames.
' Launching a game or mod sends an HTTP request built from StatsURL, going through a proxy when
' obj.BehindProxy is set. LastGameSelected, SelectedGame and SelectedModIndex carry the selection
' between PopulateGameProperties, PopulateModsProperties and Button3_Click. Every method except
' IsWebAddress traps errors with On Error and logs them through LogMessage instead of letting them
' escape. Option Compare Text makes string = and <> case-insensitive here, and the name and
' language checks compare that way.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Save values in form in Parameters data
    Public Sub SaveFormParameters()
        ' An error in any step below jumps to the handler, which logs it. Fields already copied
        ' stay in obj, and the save calls after the failing step are skipped.
        On Error GoTo gestionerreur

        obj.BehindProxy = ChkProxy.Checked
        obj.GetNewsAtStartup = ChkGetNewsAtStartUp.Checked
        obj.ProxyDomain = txtProxyDomain.Text
        obj.ProxyPass = txtProxyPass.Text
        obj.ProxyServer = txtProxyServer.Text
        obj.ProxyUser = txtProxyLogin.Text
        ' The frequency list index maps to a fixed value: index 0 stores 0, and indexes 1 to 5
        ' store 300000 up to 3600000. Any other index, such as -1 when nothing is selected,
        ' matches no case and leaves obj.GetNewsInterval as it was.
        Select Case lst_getnewsfrequency.SelectedIndex
            Case 0
                obj.GetNewsInterval = 0
            Case 1
                obj.GetNewsInterval = 300000
            Case 2
                obj.GetNewsInterval = 600000
            Case 3
                obj.GetNewsInterval = 900000
            Case 4
                obj.GetNewsInterval = 1800000
            Case 5
                obj.GetNewsInterval = 3600000
        End Select

        ' obj is filled completely before it is asked to persist. The form's extra properties are
        ' then written separately by SaveAdditionalPropertiesInIni.
        obj.SaveParameters()
        SaveAdditionalPropertiesInIni()

        Exit Sub

gestionerreur:
        LogMessage("Form1.SaveFormParameters" + vbTab + "Erreur : " & Err.Number & vbTab + "Description : " + Err.Description + vbTab + "Ligne : " + CStr(Err.Erl) + vbTab + "Source : " + Err.Source)
    End Sub

    'Procedure that populate the news from RSS feed
    Private Sub PopulateNews()
        ' Runs on the worker thread started by TimerNews_Tick. An error from obj.PopulateNews is
        ' logged, and the browser is not navigated.
        On Error GoTo gestionerreur
        obj.PopulateNews()
        ' Navigate runs only after obj.PopulateNews has returned, so the browser loads news.xml as
        ' that call left it. It runs on the thread that owns the browser, not on the news thread.
        BeginInvoke(New Action(Of String)(AddressOf AxWebBrowser1.Navigate), obj.CurrentDirectory & "\news.xml")
        Exit Sub
gestionerreur:
        LogMessage("Form1.PopulateNews" + vbTab + "Erreur : " & Err.Number & vbTab + "Description : " + Err.Description + vbTab + "Ligne : " + CStr(Err.Erl) + vbTab + "Source : " + Err.Source)
    End Sub

    Private Sub TimerNews_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerNews.Tick
        On Error GoTo gestionerreur
        ' Each tick starts a fresh thread for PopulateNews and stores it in PopulateNewsThread,
        ' replacing the previous reference without waiting for or checking that earlier thread.
        PopulateNewsThread = New Thread(AddressOf PopulateNews)
        PopulateNewsThread.Start()

        Exit Sub
gestionerreur:
        LogMessage("Form1.TimerNews_Tick" + vbTab + "Erreur : " & Err.Number & vbTab + "Description : " + Err.Description + vbTab + "Ligne : " + CStr(Err.Erl) + vbTab + "Source : " + Err.Source)
    End Sub

    'Populate modification properties
    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        On Error GoTo gestionerreur

        ' The event fires for user clicks and also when code sets ListBox2.SelectedIndex, as
        ' Button3_Click and the previous and next labels do, so all of them refresh the mod panel
        ' through here.
        PopulateModsProperties()

        Exit Sub
gestionerreur:
        LogMessage("Form1.ListBox2_SelectedIndexChanged" + vbTab + "Erreur : " & Err.Number & vbTab + "Description : " + Err.Description + vbTab + "Ligne : " + CStr(Err.Erl) + vbTab + "Source : " + Err.Source)
    End Sub


    'Function to know which mod is selected accordingly to the listbox2
    Private Function SelectedMod() As Modification
        ' Scans every game's mods and returns the first whose name equals the selected list text,
        ' compared case-insensitively. If two games hold mods with the same name, the earlier game
        ' in obj.MyGames wins. With no match, or after a logged error, the result is Nothing, and
        ' callers that then read a member of it raise an error of their own.
        On Error GoTo gestionerreur
        Dim G As Game
        Dim M As Modification
        For Each G In obj.MyGames
            For Each M In G.MyMods()
                If M.GetName = ListBox2.SelectedItem Then
                    Return M
                End If
            Next
        Next
        M = Nothing
        G = Nothing
        Return Nothing
gestionerreur:
        LogMessage("Form1.SelectedMod" + vbTab + "Erreur : " & Err.Number & vbTab + "Description : " + Err.Description + vbTab + "Ligne : " + CStr(Err.Erl) + vbTab + "Source : " + Err.Source)
    End Function

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        On Error GoTo gestionerreur
        ' ModsPanel records which view is showing; each click toggles it. Going back to the game
        ' panel clears the mod list.
        If ModsPanel Then
            ListBox2.Items.Clear()
            ModsPanel = False
            Panel_GamesProperties.BringToFront()
        Else
            ' Calls populatemodlist on the game last shown by PopulateGameProperties, using that
            ' ListView item's Tag as the index into obj.MyGames, before copying the mod names into
            ' ListBox2.
            obj.MyGames(ListView1.Items(LastGameSelected).Tag).populatemodlist()
            For Each M As Modification In obj.MyGames(ListView1.Items(LastGameSelected).Tag).MyMods()
                ListBox2.Items.Add(M.GetName)
            Next

            ModsPanel = True

            lbl_ModName.Text = ""
            lbl_ModDescription.Text = ""
            lbl_LaunchMod.Visible = False
            lbl_VisitModWebsite.Visible = False
            ' SelectedGame holds the game that was focused when a mod was last shown. For a
            ' different game, the first mod is selected, which raises SelectedIndexChanged and
            ' fills the panel. For the same game, the earlier mod index is restored and the panel
            ' is filled by a direct call.
            If SelectedGame <> ListView1.FocusedItem.Index Then
                If ListBox2.Items.Count > 0 Then
                    ListBox2.SelectedIndex = 0
                End If
            Else
                ListBox2.SelectedIndex = SelectedModIndex
                PopulateModsProperties()
            End If
            ListBox2.BringToFront()
            Panel_ModsProperties.BringToFront()
        End If

        ' Both branches reset timed and enable Timer1.
        timed = 0
        Timer1.Enabled = True

        Exit Sub
gestionerreur:
        LogMessage("Form1.Button3_Click" + vbTab + "Erreur : " & Err.Number & vbTab + "Description : " + Err.Description + vbTab + "Ligne : " + CStr(Err.Erl) + vbTab + "Source : " + Err.Source)
    End Sub

    'Navigation 'Precedent'
    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click
        On Error GoTo gestionerreur
        Select Case ModsPanel
            Case False 'In game browsing
                ' Steps back one game. SelectedItems(0) raises if nothing is selected, and that
                ' error goes to the log. In mod view the list index moves instead, which refreshes
                ' the mod panel through ListBox2_SelectedIndexChanged.
                If ListView1.SelectedItems(0).Index > 0 Then
                    ListView1.Items(ListView1.SelectedItems(0).Index - 1).Selected = True
                    ListView1.SelectedItems(0).Focused = True
                    ListView1.EnsureVisible(ListView1.SelectedItems(0).Index)
                    PopulateGameProperties(ListView1.SelectedItems(0).Index)
                End If
            Case True 'in mods browsing

                If ListBox2.SelectedIndex > 0 Then
                    ListBox2.SelectedIndex = ListBox2.SelectedIndex - 1
                End If
        End Select
        Exit Sub
gestionerreur:
        LogMessage("Form1.Label2_Click" + vbTab + "Erreur : " & Err.Number & vbTab + "Description : " + Err.Description + vbTab + "Ligne : " + CStr(Err.Erl) + vbTab + "Source : " + Err.Source)
    End Sub

    'Navigation 'Suivant'
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        On Error GoTo gestionerreur
        Select Case ModsPanel
            Case False 'In game browsing
                ' With nothing selected, the item at index 1 is selected first. The check below
                ' then runs as well and selects index 2 when there are at least three items.
                If ListView1.SelectedItems.Count = 0 Then
                    ListView1.EnsureVisible(1)
                    ListView1.Items(1).Selected = True
                    ListView1.Items(1).Focused = True
                    ListView1.EnsureVisible(ListView1.SelectedItems(0).Index)
                    PopulateGameProperties(1)
                End If

                If ListView1.SelectedItems(0).Index < ListView1.Items.Count - 1 Then
                    ListView1.Items(ListView1.SelectedItems(0).Index + 1).Selected = True
                    ListView1.SelectedItems(0).Focused = True
                    ListView1.EnsureVisible(ListView1.SelectedItems(0).Index)
                    PopulateGameProperties(ListView1.SelectedItems(0).Index)
                End If
            Case True 'In mods browsing
                ' In mod view the move stops at the last mod. Setting SelectedIndex refreshes the
                ' panel through the selection-changed handler.
                If ListBox2.SelectedIndex < ListBox2.Items.Count - 1 Then
                    ListBox2.SelectedIndex = ListBox2.SelectedIndex + 1
                End If
        End Select

        Exit Sub
gestionerreur:
        LogMessage("Form1.Label4_Click" + vbTab + "Erreur : " & Err.Number & vbTab + "Description : " + Err.Description + vbTab + "Ligne : " + CStr(Err.Erl) + vbTab + "Source : " + Err.Source)
    End Sub

    'Populate game properties when clicking on a game
    Private Sub PopulateGameProperties(ByVal Index As Integer)
        On Error GoTo gestionerreur
        ' Button3_Click later uses LastGameSelected to pick whose mods to list. The mod list is
        ' emptied here so mods of the previously shown game are not left in it.
        LastGameSelected = Index
        ListBox2.Items.Clear()
        pic_ParentGame.Image = ImageList1.Images.Item(ListView1.Items(Index).ImageIndex)
        lbl_ParentGameName.Text = ListView1.Items(Index).SubItems(2).Text

        ' Tag is the index into obj.MyGames, and a Tag of 0 takes the not-found branch. That
        ' branch hides the mods button, blanks the path and shows the warning labels. It also
        ' moves the news labels down, to 141 and 136 instead of 85 and 80.
        If ListView1.Items(Index).Tag <> 0 Then
            Button3.Visible = True
            txtGamePathName.Text = obj.MyGames(ListView1.Items(Index).Tag).PathName
            Panel_GamesProperties.BringToFront()
            lbl_cantfindgame.Visible = False
            lbl_warning.Visible = False
            lbl_searchgamenews.Top = 85
            lbl_news.Top = 80
        Else
            Button3.Visible = False
            txtGamePathName.Text = ""
            lbl_cantfindgame.Visible = True
            lbl_warning.Visible = True
            lbl_searchgamenews.Top = 141
            lbl_news.Top = 136
        End If
        Exit Sub
gestionerreur:
        LogMessage("Form1.PopulateGameProperties" + vbTab + "Erreur : " & Err.Number & vbTab + "Description : " + Err.Description + vbTab + "Ligne : " + CStr(Err.Erl) + vbTab + "Source : " + Err.Source)
    End Sub

    'Populate mods properties when clicking on a mod
    Private Sub PopulateModsProperties()
        On Error GoTo gestionerreur
        ' Button3_Click compares and restores these two fields when the mod view is reopened. A
        ' Nothing FocusedItem raises here and skips the rest of the method.
        SelectedModIndex = ListBox2.SelectedIndex
        SelectedGame = ListView1.FocusedItem.Index

        If Not lbl_LaunchMod.Visible Then
            lbl_LaunchMod.Visible = True
        End If

        ' The displayed name prefers the mod's title, falls back to its name, then to an empty
        ' label. SelectedMod runs again for each read, and each run rescans all games.
        If SelectedMod.GetTitle <> "" Then
            lbl_ModName.Text = SelectedMod.GetTitle
        Else
            If SelectedMod.GetName <> "" Then
                lbl_ModName.Text = SelectedMod.GetName
            Else
                lbl_ModName.Text = ""
            End If
        End If

        ' With a description, the action labels sit lower, at 280, below it. Without one they move
        ' up to 192, and the empty description is hidden.
        If SelectedMod.GetDescription <> "" Then
            lbl_ModDescription.Text = SelectedMod.GetDescription
            lbl_ModDescription.Visible = True
            lbl_LaunchMod.Top = 280
            lbl_VisitModWebsite.Top = 280
        Else
            lbl_ModDescription.Text = ""
            lbl_ModDescription.Visible = False
            lbl_LaunchMod.Top = 192
            lbl_VisitModWebsite.Top = 192
        End If

        If SelectedMod.GetWebsite <> "" Then
            lbl_VisitModWebsite.Visible = True
            ' Only "French" and "English" set a tooltip; any other language keeps whatever tooltip
            ' the label already had. The text uses the title even when only the name is filled.
            Select Case obj.Language
                Case "French"
                    ToolTip1.SetToolTip(lbl_VisitModWebsite, "Visiter le site de " + SelectedMod.GetTitle)
                Case "English"
                    ToolTip1.SetToolTip(lbl_VisitModWebsite, "Visit the website of " + SelectedMod.GetTitle)
            End Select
        Else
            lbl_VisitModWebsite.Visible = False
        End If

        Exit Sub
gestionerreur:
        LogMessage("Form1.PopulateModsProperties" + vbTab + "Erreur : " & Err.Number & vbTab + "Description : " + Err.Description + vbTab + "Ligne : " + CStr(Err.Erl) + vbTab + "Source : " + Err.Source)
    End Sub

    'Launch a mod
    Private Sub lbl_LaunchMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_LaunchMod.Click
        On Error GoTo gestionerreur
        ' The mod is launched before the stats request, so a failure in Launch skips the request.
        ' [MOD] gets the title when present, otherwise the name, and both placeholders match
        ' case-insensitively. For example, the template "g=[GAME]&m=[mod]" with game Foo and an
        ' untitled mod Bar becomes "g=Foo&m=Bar".
        SelectedMod.Launch()
        Get_request(Replace(Replace(StatsURL, "[GAME]", SelectedMod.Parent.GetName, , , CompareMethod.Text), "[MOD]", IIf(SelectedMod.GetTitle <> "", SelectedMod.GetTitle, SelectedMod.GetName), , , CompareMethod.Text))
        Exit Sub
gestionerreur:
        LogMessage("Form1.lbl_LaunchMod_Click" + vbTab + "Erreur : " & Err.Number & vbTab + "Description : " + Err.Description + vbTab + "Ligne : " + CStr(Err.Erl) + vbTab + "Source : " + Err.Source)
    End Sub

    'Visit mod website
    Private Sub lbl_VisitModWebsite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_VisitModWebsite.Click
        On Error GoTo gestionerreur
        ' The website must be non-empty and pass IsWebAddress before Process.Start hands it to the
        ' default handler.
        If SelectedMod.GetWebsite <> "" Then
            If IsWebAddress(SelectedMod.GetWebsite) Then
                Process.Start(SelectedMod.GetWebsite)
            End If
        End If
        Exit Sub
gestionerreur:
        LogMessage("Form1.lbl_VisitModWebsite_Click" + vbTab + "Erreur : " & Err.Number & vbTab + "Description : " + Err.Description + vbTab + "Ligne : " + CStr(Err.Erl) + vbTab + "Source : " + Err.Source)
    End Sub

    'Tells whether an address is an absolute http or https web address
    Private Function IsWebAddress(ByVal address As String) As Boolean
        ' TryCreate with UriKind.Absolute rejects text with no scheme. The scheme test then
        ' rejects absolute addresses such as ftp or file ones, so only http and https return True.
        Dim parsed As System.Uri = Nothing
        If Not System.Uri.TryCreate(address, System.UriKind.Absolute, parsed) Then Return False
        Return parsed.Scheme = System.Uri.UriSchemeHttp OrElse parsed.Scheme = System.Uri.UriSchemeHttps
    End Function

    'Send an e-mail to report bugs in the launcher
    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click
        On Error GoTo gestionerreur
        ' Hands a mailto address to the shell, which opens the default mail client.
        Process.Start("mailto:support@modportal.example")
        Exit Sub
gestionerreur:
        LogMessage("Form1.Label8_Click" + vbTab + "Erreur : " & Err.Number & vbTab + "Description : " + Err.Description + vbTab + "Ligne : " + CStr(Err.Erl) + vbTab + "Source : " + Err.Source)
    End Sub

    'Visit the team website
    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        On Error GoTo gestionerreur
        Process.Start("http://www.teamsite.example")
        Exit Sub
gestionerreur:
        LogMessage("Form1.PictureBox3_Click" + vbTab + "Erreur : " & Err.Number & vbTab + "Description : " + Err.Description + vbTab + "Ligne : " + CStr(Err.Erl) + vbTab + "Source : " + Err.Source)
    End Sub

    'Visit the mods website
    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click
        On Error GoTo gestionerreur
        ' The lang query value is 1 for French and 2 for any other language, English included.
        Process.Start("http://www.modportal.example/" & IIf(obj.Language = "French", "?lang=1", "?lang=2"))
        Exit Sub
gestionerreur:
        LogMessage("Form1.PictureBox4_Click" + vbTab + "Erreur : " & Err.Number & vbTab + "Description : " + Err.Description + vbTab + "Ligne : " + CStr(Err.Erl) + vbTab + "Source : " + Err.Source)
    End Sub

    'Exit the launcher
    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        On Error GoTo gestionerreur
        Me.Close()
        Exit Sub
gestionerreur:
        LogMessage("Form1.PictureBox2_Click" + vbTab + "Erreur : " & Err.Number & vbTab + "Description : " + Err.Description + vbTab + "Ligne : " + CStr(Err.Erl) + vbTab + "Source : " + Err.Source)
    End Sub

    'Set languague
    Private Sub btn_SetFrench_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SetFrench.Click
        On Error GoTo gestionerreur
        ' Does nothing when French is already set, compared case-insensitively. Otherwise it
        ' stores the language, reloads the parameters and refreshes the form texts, in that order.
        If Not obj.Language = "French" Then
            obj.Language = "French"
            obj.SaveParameters()
            obj.PopulateParameters()
            PopulateFormTexts()
        End If
        Exit Sub
gestionerreur:
        LogMessage("Form1.btn_SetFrench_Click" + vbTab + "Erreur : " & Err.Number & vbTab + "Description : " + Err.Description + vbTab + "Ligne : " + CStr(Err.Erl) + vbTab + "Source : " + Err.Source)
    End Sub

    ''' <summary>
    ''' Downloads the body of url as a string, through a proxy built from obj's settings when
    ''' obj.BehindProxy is set. On any error it logs and returns Nothing, the function's default
    ''' value. The launch handlers ignore the result.
    ''' </summary>
    Public Function Get_request(ByVal url As String) As String
        On Error GoTo gestionerreur
        Dim request As System.Net.HttpWebRequest
        Dim response As System.Net.HttpWebResponse
        Dim sr As System.IO.StreamReader
        If obj.BehindProxy Then
            Dim strport As String
            Dim str As String
            Dim myCreds As System.Net.NetworkCredential
            Dim webProxy As System.Net.WebProxy
            strport = Strings.Right(obj.ProxyServer, Len(obj.ProxyServer) - InStr(6, obj.ProxyServer, ":"))
            str = Strings.Left(obj.ProxyServer, InStr(6, obj.ProxyServer, ":") - 1)
            str = Strings.Right(str, Len(str) - 7)
            ' The credentials come from obj's user, password and domain and are attached to the
            ' proxy, not to the request itself.
            myCreds = New System.Net.NetworkCredential(CStr(obj.ProxyUser), CStr(obj.ProxyPass), CStr(obj.ProxyDomain))
            webProxy = New System.Net.WebProxy(str, CInt(strport))
            webProxy.Credentials = myCreds
            request = System.Net.HttpWebRequest.Create(url)
            request.Proxy = webProxy
        Else
            request = System.Net.HttpWebRequest.Create(url)
        End If
        ' GetResponse raises a WebException for failed HTTP statuses and network errors, which the
        ' handler logs.
        response = request.GetResponse()
        sr = New System.IO.StreamReader(response.GetResponseStream)
        Get_request = sr.ReadToEnd()
        sr.Close()
        Exit Function
gestionerreur:
        ' sr is set only after the response stream is opened, so it is closed here only when the
        ' error came after that point.
        If Not sr Is Nothing Then sr.Close()
        LogMessage("Form1.Get_request" + vbTab + "Erreur : " & Err.Number & vbTab + "Description : " + Err.Description + vbTab + "Ligne : " + CStr(Err.Erl) + vbTab + "Source : " + Err.Source)
    End Function
    'Launch a game
    Private Sub lbl_LaunchGame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_LaunchGame.Click
        On Error GoTo gestionerreur
        Dim g As Game
        For Each g In obj.MyGames
            ' The focused item's third column is compared with each game's name. The first match
            ' is launched and reported with [MOD] set to "0"; with no match nothing is launched or
            ' sent.
            If g.GetName = ListView1.FocusedItem.SubItems(2).Text Then
                g.Launch()
                Get_request(Replace(Replace(StatsURL, "[GAME]", g.GetName, , , CompareMethod.Text), "[MOD]", "0", , , CompareMethod.Text))
                Exit For
            End If
        Next
        g = Nothing
        Exit Sub
gestionerreur:
        g = Nothing
        LogMessage("Form1.lbl_LaunchGame_Click" + vbTab + "Erreur : " & Err.Number & vbTab + "Description : " + Err.Description + vbTab + "Ligne : " + CStr(Err.Erl) + vbTab + "Source : " + Err.Source)
    End Sub

    'Set languague
    Private Sub btn_SetEnglish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SetEnglish.Click
        On Error GoTo gestionerreur
        If Not obj.Language = "English" Then
            obj.Language = "English"
            obj.SaveParameters()
            obj.PopulateParameters()
            PopulateFormTexts()
        End If
        Exit Sub
gestionerreur:
        LogMessage("Form1.btn_SetEnglish_Click" + vbTab + "Erreur : " & Err.Number & vbTab + "Description : " + Err.Description + vbTab + "Ligne : " + CStr(Err.Erl) + vbTab + "Source : " + Err.Source)
    End Sub

    Private Sub btn_browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_browse.Click
        On Error GoTo gestionerreur
        ' Delegates to SetGamePathName; errors raised there are logged by this handler.
        SetGamePathName()
        Exit Sub
gestionerreur:
        LogMessage("Form1.btn_browse_Click" + vbTab + "Erreur : " & Err.Number & vbTab + "Description : " + Err.Description + vbTab + "Ligne : " + CStr(Err.Erl) + vbTab + "Source : " + Err.Source)
    End Sub

    Private Sub lbl_GameWebsite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_GameWebsite.Click
        On Error GoTo gestionerreur
        ' Opens the text of the first selected game's fourth column with Process.Start. With
        ' nothing selected, SelectedItems(0) raises and the error is logged.
        Process.Start(ListView1.SelectedItems(0).SubItems(3).Text)
        Exit Sub
gestionerreur:
        LogMessage("Form1.lbl_GameWebsite_Click" + vbTab + "Erreur : " & Err.Number & vbTab + "Description : " + Err.Description + vbTab + "Ligne : " + CStr(Err.Erl) + vbTab + "Source : " + Err.Source)
    End Sub

End Class
