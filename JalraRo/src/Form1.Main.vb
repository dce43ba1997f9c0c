' Drives the main window: on load it creates the shared JalraRo object `obj`, reads its saved
' settings, optionally starts a news thread, and fills the localised texts and settings controls
' before showing the news panel. The four menu labels all route through OrganizeMenu, which brings
' one panel to the front and swaps the menu icons. The game list marks installed entries by
' matching names against obj.MyGames and shifting image indices by 14. Picking a game executable,
' saving and closing write settings back through `obj`. Each handler traps errors with On Error,
' writes one tab-separated line to Logs and returns, so a failure silently skips the rest of that
' method. Option Compare Text makes every string comparison here case-insensitive, so
' OrganizeMenu("news") still matches Case "News".
Option Compare Text

Imports System.IO.Directory
Imports Microsoft.Win32
Imports System.Xml
Imports System.Resources
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Main Form Methods"
    'Handles Form1.Load
    Public Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo e0
        ' The [GAME] and [MOD] placeholders are left in the string for later substitution.
        StatsURL = "http://stats.example/AddStat.php?game=[GAME]&mod=[MOD]"
        ' Resets the counter that Timer1_Tick uses to run its slide animation.
        timed = 0
        obj = New JalraRo
        ' Logs gets its directory straight after `obj` exists, so the later calls in this method
        ' log to the program's folder.
        Logs.LogCurrentDirectory = obj.CurrentDirectory()

        ' The thread object is always created, but it is started only when the saved settings ask
        ' for news at startup.
        PopulateNewsThread = New Thread(AddressOf PopulateNews)
        ' Settings must be loaded before GetNewsAtStartup is read below and before the form
        ' controls are filled from them.
        obj.PopulateParameters()
        PopulateAdditionalParameters()

        AxWebBrowser1.Navigate(obj.CurrentDirectory & "\news.xml")
        If obj.GetNewsAtStartup Then
            PopulateNewsThread.Start()
        End If
        ' Texts come before parameters because PopulateFormTexts rebuilds the frequency list, and
        ' PopulateFormParameters selects an item by index within it.
        PopulateFormTexts()
        PopulateFormParameters()
        OrganizeMenu("news")
        ' This is reached only when every step succeeds; on an error the handler logs and
        ' Preparation keeps its previous value.
        Preparation = False
        Exit Sub
e0:
        Logs.LogMessage("Form1.Load" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    ''' <summary>
    ''' Copies the loaded settings into the Config panel controls and sets up TimerNews; the
    ''' frequency list must already hold its six items.
    ''' </summary>
    Private Sub PopulateFormParameters()
        On Error GoTo e0
        ' The interval is stored in milliseconds; for example 900000 / 60000 = 15 selects
        ' Items(3). CInt rounds, so 330000 gives 5.5, which becomes 6 and falls to Case Else.
        Dim minutes As Decimal = obj.GetNewsInterval / 60000
        Select Case CInt(minutes)
            Case 5
                lst_getnewsfrequency.SelectedItem = lst_getnewsfrequency.Items(1)
            Case 10
                lst_getnewsfrequency.SelectedItem = lst_getnewsfrequency.Items(2)
            Case 15
                lst_getnewsfrequency.SelectedItem = lst_getnewsfrequency.Items(3)
            Case 30
                lst_getnewsfrequency.SelectedItem = lst_getnewsfrequency.Items(4)
            Case 60
                lst_getnewsfrequency.SelectedItem = lst_getnewsfrequency.Items(5)
            ' Any value that is not one of the five offered periods is shown as "Never" and zeroed
            ' in the settings, which also turns news polling off.
            Case Else
                lst_getnewsfrequency.SelectedItem = lst_getnewsfrequency.Items(0)
                obj.GetNewsInterval = 0
                TimerNews.Enabled = False
        End Select

        If obj.GetNewsInterval <> 0 Then
            TimerNews.Interval = obj.GetNewsInterval
        Else
            TimerNews.Enabled = False
        End If

        ChkGetNewsAtStartUp.Checked = obj.GetNewsAtStartup
        ChkProxy.Checked = obj.BehindProxy

        ' The proxy text boxes can be edited only while the proxy check box is ticked.
        If ChkProxy.Checked = True Then
            txtProxyDomain.Enabled = True
            txtProxyLogin.Enabled = True
            txtProxyPass.Enabled = True
            txtProxyServer.Enabled = True
        Else
            txtProxyDomain.Enabled = False
            txtProxyLogin.Enabled = False
            txtProxyPass.Enabled = False
            txtProxyServer.Enabled = False
        End If

        txtProxyDomain.Text = obj.ProxyDomain
        txtProxyLogin.Text = obj.ProxyUser
        txtProxyPass.Text = obj.ProxyPass

        ' An empty saved server is shown as a sample address so the user sees the expected format.
        If obj.ProxyServer <> "" Then
            txtProxyServer.Text = obj.ProxyServer
        Else
            txtProxyServer.Text = "http://server:8080"
        End If
        Exit Sub
e0:
        Logs.LogMessage("Form1.PopulateFormParameters" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    ''' <summary>
    ''' Fills the version label, rebuilds the news-frequency list in French or English, then applies
    ''' localised captions from Resource1.resx.
    ''' </summary>
    Private Sub PopulateFormTexts()
        On Error GoTo e0

        lbl_Version.Text = "Version : " & Version

        ' Clearing first stops a second call from duplicating the six entries; their order must
        ' match the indices used in PopulateFormParameters.
        lst_getnewsfrequency.Items.Clear()

        Select Case obj.Language
            Case "French"
                lst_getnewsfrequency.Items.Add("Jamais")
                lst_getnewsfrequency.Items.Add("5 minutes")
                lst_getnewsfrequency.Items.Add("10 minutes")
                lst_getnewsfrequency.Items.Add("15 minutes")
                lst_getnewsfrequency.Items.Add("30 minutes")
                lst_getnewsfrequency.Items.Add("1 heure")
            Case Else
                lst_getnewsfrequency.Items.Add("Never")
                lst_getnewsfrequency.Items.Add("5 minutes")
                lst_getnewsfrequency.Items.Add("10 minutes")
                lst_getnewsfrequency.Items.Add("15 minutes")
                lst_getnewsfrequency.Items.Add("30 minutes")
                lst_getnewsfrequency.Items.Add("1 hour")
        End Select

        Dim re As ResXResourceReader
        Dim el As System.Collections.DictionaryEntry

        ' The resource file ships beside the program, so it is found whatever the working directory.
        re = New ResXResourceReader(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Resource1.resx"))
        Dim dict As System.Collections.IDictionaryEnumerator = re.GetEnumerator
        Dim control As String
        While dict.MoveNext
            el = dict.Current
            ' A key belongs to the current language when its first two characters match those of
            ' obj.Language; the first three characters are then dropped to get the control name.
            ' For example, with Language "French", the key "Fr_ChkProxy" gives "ChkProxy".
            If Strings.Left(el.Key, 2) = Strings.Left(obj.Language, 2) Then
                control = Strings.Right(el.Key, Len(el.Key) - 3)
                ' Keys that match no listed control are ignored.
                Select Case control
                    Case "lbl_InfoFenvazo" : lbl_InfoFenvazo.Text = el.Value
                    Case "lbl_InfoGalveno" : lbl_InfoGalveno.Text = el.Value
                    Case "lbl_InfoJalraro" : lbl_InfoJalraro.Text = el.Value
                    Case "lbl_InfoResponsible" : lbl_InfoResponsible.Text = el.Value
                    Case "lbl_InfoThanks" : lbl_InfoThanks.Text = el.Value
                    Case "ChkGetNewsAtStartUp" : ChkGetNewsAtStartUp.Text = el.Value
                    Case "lbl_RefreshTime" : lbl_RefreshTime.Text = el.Value
                    Case "lbl_getnewsperiod" : lbl_getnewsperiod.Text = el.Value
                    Case "lst_getnewsfrequency" : lst_getnewsfrequency.Text = el.Value
                    Case "ChkProxy" : ChkProxy.Text = el.Value
                    Case "lbl_ProxyServer" : lbl_ProxyServer.Text = el.Value
                    Case "lbl_proxylogin" : lbl_proxylogin.Text = el.Value
                    Case "lbl_proxypass" : lbl_proxypass.Text = el.Value
                    Case "lbl_proxydomain" : lbl_proxydomain.Text = el.Value
                    Case "grp_language" : grp_language.Text = el.Value
                    Case "grp_news" : grp_news.Text = el.Value
                    Case "btn_saveconfig" : btn_saveconfig.Text = el.Value
                    Case "lbl_gamepath" : lbl_gamepath.Text = el.Value
                    Case "lbl_cantfindgame" : lbl_cantfindgame.Text = el.Value
                    Case "lbl_searchgamenews" : lbl_searchgamenews.Text = el.Value
                    Case "lbl_Author" : lbl_Author.Text = el.Value
                    Case "ChkHideUninstalledGames" : ChkHideUninstalledGames.Text = el.Value
                    Case "lbl_PMwebsites" : lbl_PMwebsites.Text = el.Value
                End Select

            End If
        End While
        el = Nothing
        re.Close()
        re = Nothing
        Exit Sub
e0:
        ' The reader may still be open when the error happens partway through the loop.
        If Not re Is Nothing Then re.Close()
        Logs.LogMessage("Form1.FormTexts" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    Private Sub lblNews_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNews.Click
        On Error GoTo e0
        OrganizeMenu("News")
        Exit Sub
e0:
        Logs.LogMessage("Form1.lblNews_Click" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    Private Sub lblModlist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblModlist.Click
        On Error GoTo e0
        OrganizeMenu("Modlist")
        Exit Sub
e0:
        Logs.LogMessage("Form1.lblModlist_Click" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    Private Sub Button4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error GoTo e0
        SetGamePathName()
        Exit Sub
e0:
        Logs.LogMessage("Form1.Button4_Click1" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    ''' <summary>
    ''' Greys out every game row, then restores the colour of each row whose name matches a game in
    ''' obj.MyGames.
    ''' </summary>
    Private Sub RefreshGameList()
        On Error GoTo e0
        Dim i As Integer = 0

        'on commence par colorer en gris tout ce qui a déjà été ajouté
        Dim idx As Integer
        For idx = 0 To ListView1.Items.Count - 1
            ' Image indices 0–13 are coloured icons and 14–27 are their grey counterparts, so
            ' adding 14 greys a row; the check keeps an already grey row from being shifted again.
            If ListView1.Items(idx).ImageIndex < 14 Then
                ListView1.Items(idx).ImageIndex += 14
            End If
        Next

        Dim G As Game
        For Each G In obj.MyGames
            i += 1
            Dim k As Integer
            For k = 0 To ListView1.Items.Count - 1
                ' SubItems(2) holds the game name. A matching row's Tag is set to the game's
                ' 1-based position in obj.MyGames; rows with no match stay grey and keep their old
                ' Tag.
                If G.GetName = ListView1.Items(k).SubItems(2).Text Then
                    ListView1.Items(k).Tag = i
                    ' Reverses the greying above, for example 17 back to 3.
                    If ListView1.Items(k).ImageIndex > 13 Then
                        ListView1.Items(k).ImageIndex = ListView1.Items(k).ImageIndex - 14
                    End If
                End If
            Next
        Next
        G = Nothing
        Exit Sub
e0:
        Logs.LogMessage("Form1.RefreshGameList" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    ''' <summary>
    ''' Shows the panel named by the argument and highlights its menu label. In ImageListMenu,
    ''' images 0–3 are the normal icons for News, Modlist, Config and About, and images 4–7 are the
    ''' highlighted ones. Any other string changes nothing.
    ''' </summary>
    Public Sub OrganizeMenu(ByVal ActiveMenuBouton As String)
        On Error GoTo e0
        Select Case ActiveMenuBouton
            Case "News"
                AxWebBrowser1.Refresh()
                lblNews.Image = ImageListMenu.Images(4)
                lblModlist.Image = ImageListMenu.Images(1)
                lblConfig.Image = ImageListMenu.Images(2)
                lblAbout.Image = ImageListMenu.Images(3)
                Panel_News.BringToFront()
            Case "Modlist"
                ' The list is recoloured before uninstalled games are hidden, because hiding is
                ' driven by the current installed state.
                RefreshGameList()
                HideUninstalledGames(ChkHideUninstalledGames.Checked)
                lblModlist.Image = ImageListMenu.Images(5)
                lblNews.Image = ImageListMenu.Images(0)
                lblConfig.Image = ImageListMenu.Images(2)
                lblAbout.Image = ImageListMenu.Images(3)
                ' When nothing is selected, the first row is selected and its details are shown,
                ' so the properties pane is never left empty while games are listed.
                If ListView1.SelectedItems.Count = 0 And ListView1.Items.Count > 0 Then
                    ListView1.Items(0).Selected = True
                    ListView1.Items(0).Focused = True
                    PopulateGameProperties(ListView1.SelectedItems(0).Index)
                End If

                ' The divider label is moved onto whichever panel is being shown, because it is
                ' visible only inside its parent panel.
                lbl_VLine.Parent = Panel_Modlist
                lbl_VLine.BringToFront()
                Panel_Modlist.BringToFront()
            Case "Config"
                lblConfig.Image = ImageListMenu.Images(6)
                lblNews.Image = ImageListMenu.Images(0)
                lblModlist.Image = ImageListMenu.Images(1)
                lblAbout.Image = ImageListMenu.Images(3)
                Panel_Config.BringToFront()
            Case "About"
                lblAbout.Image = ImageListMenu.Images(7)
                lblNews.Image = ImageListMenu.Images(0)
                lblModlist.Image = ImageListMenu.Images(1)
                lblConfig.Image = ImageListMenu.Images(2)
                lbl_VLine.Parent = Panel_About
                Panel_About.BringToFront()
        End Select
        Exit Sub
e0:
        Logs.LogMessage("Form1.OrganizeMenu" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    Private Sub lblConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblConfig.Click
        On Error GoTo e0
        OrganizeMenu("Config")
        Exit Sub
e0:
        Logs.LogMessage("Form1.lblConfig_Click" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    Private Sub lblAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAbout.Click
        On Error GoTo e0
        OrganizeMenu("About")
        Exit Sub
e0:
        Logs.LogMessage("Form1.lblAbout_Click" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub


    ''' <summary>
    ''' Settings are saved before obj.Destroy runs and `obj` is released. An error in any step skips
    ''' the remaining steps.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        On Error GoTo e0
        obj.SaveParameters()
        SaveAdditionalPropertiesInIni()
        obj.Destroy()
        obj = Nothing
        Exit Sub
e0:
        Logs.LogMessage("Form1.Form1_Closing" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    ''' <summary>
    ''' Slides ListBox2 left when ModsPanel is True and right otherwise. Button3 stays disabled
    ''' during the slide. `timed` grows by Timer1.Interval on each tick, and once it reaches 16 the
    ''' timer switches itself off; this code sets `timed` to zero only in Form1_Load.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        On Error GoTo e0
        If ModsPanel = True Then
            Button3.Enabled = False
            If timed < 16 Then
                ListBox2.Left -= (timed - 0.4)
                timed += Timer1.Interval
            Else
                Timer1.Enabled = False
                Button3.Enabled = True
                ' ListView1 is hidden only after the slide over it has finished, and it is shown
                ' again at the start of the reverse slide.
                ListView1.Visible = False
            End If
        Else
            ListView1.Visible = True
            Button3.Enabled = False

            If timed < 16 Then
                ListBox2.Left += (timed - 0.4)
                timed += Timer1.Interval
            Else
                Timer1.Enabled = False
                Button3.Enabled = True
            End If
        End If
        Exit Sub
e0:
        Logs.LogMessage("Form1.Timer1_Tick" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        On Error GoTo e0
        SetGamePathName()
        Exit Sub
e0:
        Logs.LogMessage("Form1.LinkLabel1_LinkClicked" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    ''' <summary>
    ''' Asks the user for the focused game's executable and accepts it only when the chosen file
    ''' name equals SubItems(1), compared without regard to case. It requires ListView1.FocusedItem;
    ''' without it, the first access raises an error that the handler logs.
    ''' </summary>
    Private Sub SetGamePathName()
        Dim k As Integer
        On Error GoTo e0
        'affiche la boite de dialogue pour indiquer l'exécutable du jeu
        Dim opendialog As FileDialog = New OpenFileDialog
        Dim exename As String
        opendialog.FileName = ListView1.FocusedItem.SubItems(1).Text
        ' The filter's description is the expected file name, while its pattern lets any .exe file
        ' be chosen.
        opendialog.Filter = ListView1.FocusedItem.SubItems(1).Text & "|*.exe"
        opendialog.CheckFileExists = True

        If opendialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            exename = opendialog.FileName
            'on vérifie que c'est bien l'éxécutable qui est sélectionné
            While Strings.Right(exename, 1) <> "\"
                exename = Strings.Left(exename, Len(exename) - 1)
                k += 1
            End While

            ' The last k characters of the full path are the bare file name, "x.exe" in the
            ' example.
            exename = Strings.Right(opendialog.FileName, k)

            If exename <> ListView1.FocusedItem.SubItems(1).Text Then
                MsgBox(IIf(obj.Language = "French", "Choisissez ", "Choose ") & ListView1.FocusedItem.SubItems(1).Text)
            Else
                txtGamePathName.Text = opendialog.FileName
                ' The game is stored with the full path under its SubItems(2) name and saved at
                ' once, then the list is recoloured so the row turns from grey to coloured.
                obj.AddGame(opendialog.FileName, ListView1.FocusedItem.SubItems(2).Text)
                obj.SaveParameters()
                RefreshGameList()
                Panel_GamesProperties.BringToFront()
            End If
        End If
        opendialog.Dispose()
        opendialog = Nothing
        ' The properties pane is refreshed even when the dialog is cancelled or the wrong file is
        ' chosen.
        PopulateGameProperties(ListView1.FocusedItem.Index)
        Exit Sub
e0:
        Logs.LogMessage("Form1.SetGamePathName" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    Private Sub btn_saveconfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
       Handles btn_saveconfig.Click
        On Error GoTo e0
        SaveFormParameters()
        Exit Sub
e0:
        Logs.LogMessage("Form1.btn_saveconfig_Click" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub
#End Region

End Class
