' Handles the main form's game list and a few related option controls: toggling the proxy fields,
' opening web pages chosen by language, minimizing, and filtering or rebuilding the game list. The
' hide-uninstalled-games checkbox is loaded by PopulateAdditionalParameters from JalraRo.ini in
' the current directory and written back by SaveAdditionalPropertiesInIni. Changing it runs
' HideUninstalledGames unless Preparation is True. Every handler traps errors with On Error and
' logs the procedure name, error number, description, line and source, so a failure is logged
' rather than raised. Option Compare Text makes the string comparisons and Select Case matches
' here case-insensitive.
Option Compare Text

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub ChkProxy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkProxy.CheckedChanged
        On Error GoTo LabelError
        ' The four proxy fields are editable only while the box is checked, so the enabled state
        ' always follows Checked.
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
        Exit Sub

LabelError:
        Logs.LogMessage("Form1.ChkProxy_CheckedChanged" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    Private Sub lbl_searchgamenews_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_searchgamenews.Click
        On Error GoTo LabelError
        Dim NewsName As String
        ' Subitem 4 holds a short name and subitem 2 the full title; the short name is preferred
        ' when present. With no selected item, SelectedItems(0) throws and the handler only logs.
        If ListView1.SelectedItems(0).SubItems(4).Text <> "" Then
            NewsName = ListView1.SelectedItems(0).SubItems(4).Text
        Else
            NewsName = ListView1.SelectedItems(0).SubItems(2).Text
        End If

        ' Because of Option Compare Text, "french" in any casing also selects the French page;
        ' every other language gets the English one.
        Select Case obj.Language
            Case "French"
                Process.Start("http://www.gamenews.example/news/" & NewsName & "/fr")
            Case Else
                Process.Start("http://www.gamenews.example/news/" & NewsName & "/en")
        End Select
        Exit Sub

LabelError:
        Logs.LogMessage("Form1.lbl_searchgamenews_Click" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    Private Sub HideUninstalledGames(ByVal Value As Boolean)
        On Error GoTo LabelError

        ' True filters the current list after a refresh; False clears the list and rebuilds the
        ' fixed set of entries before refreshing.
        If Value = True Then
            RefreshGameList()
            Dim I As Integer
            Dim Itemscount As Integer

            I = 0
            Itemscount = ListView1.Items.Count
            Do While I < Itemscount
                ' Tag is an Object compared with 0, so a tag of "0" matches through late-bound
                ' conversion.
                If ListView1.Items(I).Tag = 0 Then
                    ListView1.Items(I).Remove()
                    Itemscount = Itemscount - 1
                    I = I - 1
                End If
                I = I + 1
            Loop
        Else
            ListView1.Clear()

            ' Each entry holds an empty first column, an executable name, a title, a web page and
            ' an optional short name, followed by an image index.
            Dim ListViewItem195 As New ListViewItem(New String() {"", "bf1942.exe", "Battlefield 1942", _
                    "http://www.ea.com/official/battlefield/1942/us/home.jsp", "BF 1942"}, 14, Color.Brown, Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte)), Nothing)
            Dim ListViewItem196 As New ListViewItem(New String() {"", "bfvietnam.exe", "Battlefield Vietnam", "", ""}, 15)
            Dim ListViewItem210 As New ListViewItem(New String() {"", "bf2.exe", "Battlefield 2", "http://www.ea.com/official/battlefield/battlefield2/us/home.jsp", "BF 2"}, 16)
            Dim ListViewItem222 As New ListViewItem(New String() {"", "generals.exe", "CnC Generals", "http://www.ea.com/official/cc/generals/us/zerohour_feature.jsp?state=9", "CnC : Gen"}, 17)
            Dim ListViewItem223 As New ListViewItem(New String() {"", "generals.exe", "CnC Generals : Zero Hour", "http://www.ea.com/official/cc/generals/us/zerohour_feature.jsp?state=9", "CnC : Gen ( ZH )"}, 18)
            Dim ListViewItem287 As New ListViewItem(New String() {"", "doom3.exe", "Doom 3", "http://www.doom3.com/", ""}, 19)
            Dim ListViewItem299 As New ListViewItem(New String() {"", "FarCry.exe", "Far Cry", "http://www.farcry-thegame.com", ""}, 20)
            Dim ListViewItem326 As New ListViewItem(New String() {"", "hl.exe", "Half-Life", "http://storefront.steampowered.com/v2/index.php?area=game&AppId=70&", "HL"}, 21)
            Dim ListViewItem333 As New ListViewItem(New String() {"", "steam.exe", "Half-Life²", "http://half-life2.com/", "HL²"}, 22)
            Dim ListViewItem341 As New ListViewItem(New String() {"", "quake3.exe", "Quake 3", "http://www.idsoftware.com/games/quake/quake3-arena/", ""}, 23)
            Dim ListViewItem340 As New ListViewItem(New String() {"", "Quake4.exe", "Quake 4", "http://www.quake4game.com/", ""}, 24)
            Dim ListViewItem357 As New ListViewItem(New String() {"", "SeriousSam.exe", "Serious Sam : 2nd Encounter", "http://www.croteam.com/", "SS SE"}, 25)
            Dim ListViewItem358 As New ListViewItem(New String() {"", "UT2004.exe", "Unreal Tournament 2004", "http://unrealtournament.com/", "UT 2004"}, 26)
            Dim ListViewItem359 As New ListViewItem(New String() {"", "ET.exe", "Enemy Territory", "http://www.activision.com/games/wolfenstein/", "Wolf ET"}, 27)
            ListView1.Items.AddRange(New ListViewItem() {ListViewItem195, ListViewItem196, ListViewItem210, ListViewItem222, ListViewItem223, ListViewItem287, ListViewItem299, ListViewItem326, ListViewItem333, ListViewItem341, ListViewItem340, ListViewItem357, ListViewItem358, ListViewItem359})

            ' Every rebuilt entry starts tagged "0", the value the True branch treats as
            ' removable, before RefreshGameList runs on the new list.
            ListViewItem195.Tag = "0"
            ListViewItem196.Tag = "0"
            ListViewItem210.Tag = "0"
            ListViewItem222.Tag = "0"
            ListViewItem223.Tag = "0"
            ListViewItem287.Tag = "0"
            ListViewItem299.Tag = "0"
            ListViewItem326.Tag = "0"
            ListViewItem333.Tag = "0"
            ListViewItem341.Tag = "0"
            ListViewItem340.Tag = "0"
            ListViewItem357.Tag = "0"
            ListViewItem358.Tag = "0"
            ListViewItem359.Tag = "0"
            RefreshGameList()
        End If
        Exit Sub

LabelError:
        Logs.LogMessage("Form1.HideUninstalledGames" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        On Error GoTo LabelError
        ' Form.ActiveForm is whichever form has focus, not necessarily this one. If the
        ' application is not active, it is Nothing and the error is only logged.
        Form.ActiveForm.WindowState = FormWindowState.Minimized
        Exit Sub

LabelError:
        Logs.LogMessage("Form1.PictureBox1_Click" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    Private Sub SaveAdditionalPropertiesInIni()
        On Error GoTo LabelError
        Dim Ini As New IniFile.IniFile(obj.CurrentDirectory & "\JalraRo.ini", True)
        Dim S As IniFile.Section
        Dim K As IniFile.Key
        Dim ExistSect As Boolean
        Dim ExistKey As Boolean

        ' With Option Compare Text, a section named "jalraro" also counts as existing.
        For Each S In Ini.GetSections()
            If S.Name = "JalraRo" Then
                ExistSect = True
            End If
        Next S

        If ExistSect = False Then
            Ini.AddSection("JalraRo", False)
        End If

        ' Any existing key is updated in place; ExistKey records whether one was found so that the
        ' key is not added a second time.
        For Each K In Ini.GetKeys("JalraRo")
            Select Case K.Name
                Case "HideUninstalledGames"
                    ExistKey = True
                    ' CInt of a Boolean gives -1 for True and 0 for False, so the file stores "-1"
                    ' or "0".
                    K.Value() = CType(CInt(Me.ChkHideUninstalledGames.Checked), String)
            End Select
        Next K

        If ExistKey = False Then
            Ini.AddKey("HideUninstalledGames", CType(CInt(Me.ChkHideUninstalledGames.Checked), String), "JalraRo", False, Nothing)
        End If

        ExistSect = False
        ' The ini file is written back to the same path it was read from, so the other keys and
        ' sections stay in the file.
        Ini.Save(obj.CurrentDirectory & "\JalraRo.ini")
        Ini = Nothing
        K = Nothing
        Exit Sub

LabelError:
        Logs.LogMessage("Form1.SaveAdditionalPropertiesInIni" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    Private Sub PopulateAdditionalParameters()
        On Error GoTo LabelError
        Dim i As Integer
        Dim K As IniFile.Key
        Dim Ini As New IniFile.IniFile(obj.CurrentDirectory & "\JalraRo.ini", True)

        ' A missing section or key leaves the checkbox as it is. A value that will not convert to
        ' Boolean throws, and the remaining keys are skipped.
        For i = 0 To Ini.GetKeys("JalraRo").Count - 1
            K = CType(Ini.GetKeys("JalraRo").Item(i), IniFile.Key)
            Select Case K.Name
                Case "HideUninstalledGames"
                    ' "-1" from SaveAdditionalPropertiesInIni converts back to True and "0" to
                    ' False. Setting Checked raises ChkHideUninstalledGames_CheckedChanged.
                    Me.ChkHideUninstalledGames.Checked = CType(K.Value, Boolean)
            End Select
        Next

        Exit Sub

LabelError:
        Logs.LogMessage("Form1.PopulateAdditionalParameters" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    Private Sub ChkHideUninstalledGames_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkHideUninstalledGames.CheckedChanged
        On Error GoTo LabelError

        ' While Preparation is True, the checkbox changes without rebuilding the list, so loading
        ' settings does not trigger HideUninstalledGames.
        If Preparation = False Then
            HideUninstalledGames(ChkHideUninstalledGames.Checked)
        End If
        Exit Sub
LabelError:
        Logs.LogMessage("Form1.ChkHideUninstalledGames" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    Private Sub PictureBox6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox6.Click
        On Error GoTo LabelError
        ' IIf picks the query parameter: French gets lang=1 and any other language gets lang=2.
        Process.Start("http://jalraro.gamenews.example/" & IIf(obj.Language = "French", "?lang=1", "?lang=2"))
        Exit Sub

LabelError:
        Logs.LogMessage("Form1.PictureBox6_Click" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        On Error GoTo LabelError
        ' This event also fires when the selection is cleared. FocusedItem can then be Nothing, so
        ' the properties are only refreshed when an item has focus.
        If ListView1.FocusedItem IsNot Nothing Then
            PopulateGameProperties(ListView1.FocusedItem.Index)
        End If
        Exit Sub
LabelError:
        Logs.LogMessage("Form1.ListView1_SelectedIndexChanged" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        On Error GoTo LabelError
        ' A click that leaves no selection makes SelectedIndices(0) throw, and the error is only
        ' logged.
        PopulateGameProperties(ListView1.SelectedIndices(0))
        Exit Sub
LabelError:
        Logs.LogMessage("Form1.ListView1_Click" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

End Class
