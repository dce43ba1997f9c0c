' Represents one installed game by the full path of its executable and a display name, and keeps
' the mods found for it. PopulateModlist picks a scan rule by the exact display name. It walks the
' game's folders or files and calls AddMod for each match, which numbers the mods 1, 2, 3 in the
' Collection that MyMods returns. GetWorkingPath derives the executable's folder, and both Launch
' and most scan rules rely on it. Every method traps errors with On Error and logs them through
' LogMessage instead of raising them to its caller.
Option Compare Text
Option Explicit On 
Option Strict On

Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Diagnostics


Public Class Game

    '***********************************************************************************************************************
    '********** Déclaration des propriétés de la classe Game                                                         *******
    '***********************************************************************************************************************
    Private pModAdded As Boolean    '-- Un mod a-t-il déjà été ajouté?
    ''' <summary>
    ''' Full path of the executable, file name included; GetWorkingPath, Launch and the Unreal
    ''' Tournament and Far Cry scan rules all derive their folders from it.
    ''' </summary>
    Private pPathName As String      '-- Le chemin du jeu
    Private pName As String      '-- Le nom du jeu
    Private pGuid As System.Guid      '-- Identifiant unique
    ''' <summary>
    ''' Filled only by PopulateModlist. It stays Nothing until that runs, and the CnC, Serious Sam
    ''' and unmatched-name branches leave it as it was.
    ''' </summary>
    Private pFileName As String     '-- Nom de l'exécutable
    Private pIndex As Integer      '-- Indexation du jeu
    ''' <summary>
    ''' Created on first use by MyMods. Keys are the strings "1", "2", ... given by AddMod, and
    ''' positions match those numbers as long as mods are only appended.
    ''' </summary>
    Private pMyMods As Collection   '-- Collection des mods liés à ce jeu

    '***********************************************************************************************************************
    '********** Définition de la propriété PathName de la classe Game (Chemin du Jeu)                                *******
    '***********************************************************************************************************************
    Public Property PathName() As String
        Get
            PathName = pPathName
        End Get
        Set(ByVal Value As String)
            pPathName = Value
        End Set
    End Property

    '***********************************************************************************************************************
    '********** Définition de la méthode Name de la classe Game (Nom explicite du jeu)                               *******
    '***********************************************************************************************************************
    Public Function GetName() As String
        GetName = pName
    End Function

    '***********************************************************************************************************************
    '********** Définition de la méthode MyMods de la classe Game (Liste des mods liés au jeu)                       *******
    '***********************************************************************************************************************
    Public Function MyMods() As Collection
        ' Creating the collection here means the normal path never returns Nothing. If an error is
        ' trapped, the function logs it and returns Nothing.
        On Error GoTo Debug
        If pMyMods Is Nothing Then pMyMods = New Collection
        MyMods = pMyMods
        Exit Function
Debug:
        LogMessage("Game.MyMods" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Function

    '***********************************************************************************************************************
    '********** Définition de la méthode Launch de la classe Game (Lancement du jeu avec le répertoire de travail)   *******
    '***********************************************************************************************************************
    Public Sub Launch()
        On Error GoTo Debug
        Dim pProcess As New System.Diagnostics.Process
        pProcess.StartInfo.FileName = pPathName
        ' The game runs with its own executable's folder as current directory, not this program's.
        pProcess.StartInfo.WorkingDirectory = GetWorkingPath()
        pProcess.Start()
        ' Close only frees this Process object's resources; the started game keeps running.
        pProcess.Close()
        pProcess = Nothing
        Exit Sub
Debug:
        LogMessage("Game.Launch" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    '***********************************************************************************************************************
    '********** Constructeur du jeu à partir du nom et du chemin de l'exécutable                                     *******
    '***********************************************************************************************************************
    Public Sub New(ByVal PathName As String, ByVal Name As String)
        On Error GoTo Debug
        ' Only stores the values; no mod scan happens until PopulateModlist is called.
        pPathName = PathName
        pName = Name
        Exit Sub
Debug:
        LogMessage("Game.new" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    '***********************************************************************************************************************
    '********** Définition de la méthode FileName de la classe Game (Nom de l'exécutable sans le chemin)             *******
    '***********************************************************************************************************************
    Public Function GetFileName() As String
        GetFileName = pFileName
    End Function

    '***********************************************************************************************************************
    '********** Définition de la méthode AddMod de la classe Game (Ajout d'un mod au jeu)                            *******
    '***********************************************************************************************************************
    Public Sub AddMod(ByVal FolderName As String)
        On Error GoTo Debug
        ' This flag stays True once set, since nothing shown resets it. Every later
        ' PopulateModlist call therefore empties the list first.
        pModAdded = True
        ' Both the number and the key are Count + 1. With two mods present, the new one gets index
        ' 3 and key "3", so numbers stay contiguous from 1 while mods are only appended.
        Dim pMod As New Modification(FolderName, Me, MyMods.Count + 1)
        MyMods.Add(pMod, CStr(MyMods.Count + 1))
        pMod.Destroy()
        pMod = Nothing
        Exit Sub
Debug:
        LogMessage("Game.AddMod" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    '***********************************************************************************************************************
    '********** Définition de la méthode PopulateModlist de la classe Game (Lister les mods)                        *******
    '***********************************************************************************************************************
    Public Sub PopulateModlist()
        On Error GoTo Debug
        Dim I As Integer, intRecord As Integer
        Dim intIndex As Integer
        Dim strFolder As String
        Dim strFileName As String
        Dim oMod As Modification

        '-- Si on a déjà ajouté un mod, on fait un tour pour éviter tout doublon
        If pModAdded = True Then
            ' Mods are removed by position: each mod's stored index minus the count already
            ' removed. With indices 1, 2, 3 this removes position 1-0=1, then 2-1=1, then 3-2=1.
            ' Each step takes the current first element, so the list ends empty and AddMod
            ' restarts numbering at 1.
            For Each oMod In MyMods()
                intRecord = CInt(oMod.GetIndex()) - intIndex
                oMod.Destroy()
                MyMods().Remove(intRecord)
                intIndex = intIndex + 1
            Next
            oMod = Nothing
        End If

        '-- On liste les mods pour chaque jeu
        Select Case pName
            Case "Unreal Tournament 2004"
                ' Cuts the last 17 characters off the executable path to get the folder to scan; a
                ' shorter path makes Left$ raise an error, which is logged. Any subfolder holding
                ' UT2k4Mod.ini counts as a mod.
                strFolder = Left$(pPathName, Len(pPathName) - 17)
                Dim strudirs() As String = System.IO.Directory.GetDirectories(strFolder)
                For I = 0 To strudirs.GetUpperBound(0)
                    If System.IO.File.Exists(strudirs(I) & "\UT2k4Mod.ini") Then
                        strFileName = System.IO.Path.GetFileName(strudirs(I))
                        AddMod(strFileName)
                    End If
                Next
                pFileName = "UT2004.exe"
            Case "Battlefield 1942"
                ' Scans the Mods subfolder of the working path. Each subfolder holding Init.con is
                ' a mod, except the one named bf1942 in any letter case.
                strFolder = GetWorkingPath() & "\Mods"
                Dim strbdirs() As String = System.IO.Directory.GetDirectories(strFolder)
                For I = 0 To strbdirs.GetUpperBound(0)
                    If System.IO.File.Exists(strbdirs(I) & "\Init.con") Then
                        strFileName = System.IO.Path.GetFileName(strbdirs(I))
                        If strFileName <> "bf1942" Then AddMod(strFileName)
                    End If
                Next
                pFileName = "BF1942.exe"
            Case "Battlefield 2"
                ' Same shape as the Battlefield 1942 rule, with Mod.desc as the marker file and
                ' bf2 excluded.
                strFolder = GetWorkingPath() & "\Mods"
                Dim strbf2dirs() As String = System.IO.Directory.GetDirectories(strFolder)
                For I = 0 To strbf2dirs.GetUpperBound(0)
                    If System.IO.File.Exists(strbf2dirs(I) & "\Mod.desc") Then
                        strFileName = System.IO.Path.GetFileName(strbf2dirs(I))
                        If strFileName <> "bf2" Then AddMod(strFileName)
                    End If
                Next
                pFileName = "BF2.exe"
            Case "Serious Sam : 2nd Encounter"
                ' Drops the last four characters of the working path and appends Mods; for
                ' example, D:\X\abc\ loses "abc\" and becomes D:\X\Mods. The marker is a file
                ' named after the folder with a .des extension, lying beside the folders in Mods
                ' rather than inside them.
                strFolder = Left$(GetWorkingPath(), Len(GetWorkingPath()) - 4) & "Mods"
                Dim strssdirs() As String = System.IO.Directory.GetDirectories(strFolder)
                For I = 0 To strssdirs.GetUpperBound(0)
                    strFileName = System.IO.Path.GetFileName(strssdirs(I))
                    If System.IO.File.Exists(strFolder & "\" & strFileName & ".des") Then AddMod(strFileName)
                Next
                '-- On ne change pas pFileName
            Case "Half-Life²"
                ' The working path already ends with a backslash, so the subpath is appended
                ' directly. Any SourceMods subfolder holding gameinfo.txt is a mod.
                strFolder = GetWorkingPath() & "SteamApps\SourceMods"
                Dim strHL2dirs() As String = System.IO.Directory.GetDirectories(strFolder)
                For I = 0 To strHL2dirs.GetUpperBound(0)
                    If System.IO.File.Exists(strHL2dirs(I) & "\gameinfo.txt") Then
                        strFileName = System.IO.Path.GetFileName(strHL2dirs(I))
                        AddMod(strFileName)
                    End If
                Next
                pFileName = "Steam.exe"
            Case "Far Cry"
                ' Drops the last 16 characters of the executable path and appends Mods\. A
                ' subfolder holding moddesc.txt counts as a mod.
                strFolder = Left$(pPathName, Len(pPathName) - 16) & "Mods\"
                Dim strFCdirs() As String = System.IO.Directory.GetDirectories(strFolder)
                For I = 0 To strFCdirs.GetUpperBound(0)
                    If System.IO.File.Exists(strFCdirs(I) & "\moddesc.txt") Then
                        strFileName = System.IO.Path.GetFileName(strFCdirs(I))
                        AddMod(strFileName)
                    End If
                Next
                pFileName = "FarCry.exe"
            Case "Quake 3"
                strFolder = GetWorkingPath()
                Dim strGMdirs() As String = System.IO.Directory.GetDirectories(strFolder)
                For I = 0 To strGMdirs.GetUpperBound(0)
                    ' Dir returns the first file matching the wildcard, or an empty string when
                    ' nothing matches, so any .pk3 file marks the folder. The baseq3 folder is
                    ' excluded.
                    If Dir(strGMdirs(I) & "\*.pk3") <> "" Then
                        strFileName = System.IO.Path.GetFileName(strGMdirs(I))
                        If strFileName <> "baseq3" Then AddMod(strFileName)
                    End If
                Next
                pFileName = "quake3.exe"
            Case "Quake 4"
                strFolder = GetWorkingPath()
                ' Same rule as Quake 3, but with .pk4 archives and q4base excluded.
                Dim strGMdirs() As String = System.IO.Directory.GetDirectories(strFolder)
                For I = 0 To strGMdirs.GetUpperBound(0)
                    If Dir(strGMdirs(I) & "\*.pk4") <> "" Then
                        strFileName = System.IO.Path.GetFileName(strGMdirs(I))
                        If strFileName <> "q4base" Then AddMod(strFileName)
                    End If
                Next
                pFileName = "Quake4.exe"
            Case "Enemy Territory"
                strFolder = GetWorkingPath()
                ' Same rule as Quake 3 with .pk3 archives, excluding etmain.
                Dim strGMdirs() As String = System.IO.Directory.GetDirectories(strFolder)
                For I = 0 To strGMdirs.GetUpperBound(0)
                    If Dir(strGMdirs(I) & "\*.pk3") <> "" Then
                        strFileName = System.IO.Path.GetFileName(strGMdirs(I))
                        If strFileName <> "etmain" Then AddMod(strFileName)
                    End If
                Next
                pFileName = "ET.exe"
            Case "Doom 3"
                strFolder = GetWorkingPath()
                ' Same rule as Quake 4 with .pk4 archives, excluding base.
                Dim strGMdirs() As String = System.IO.Directory.GetDirectories(strFolder)
                For I = 0 To strGMdirs.GetUpperBound(0)
                    If Dir(strGMdirs(I) & "\*.pk4") <> "" Then
                        strFileName = System.IO.Path.GetFileName(strGMdirs(I))
                        If strFileName <> "base" Then AddMod(strFileName)
                    End If
                Next
                pFileName = "DOOM3.exe"
            Case "Half-Life"
                strFolder = GetWorkingPath()
                ' A folder holding liblist.gam is a mod, with base excluded.
                Dim strGMdirs() As String = System.IO.Directory.GetDirectories(strFolder)
                For I = 0 To strGMdirs.GetUpperBound(0)
                    If Dir(strGMdirs(I) & "\liblist.gam") <> "" Then
                        strFileName = System.IO.Path.GetFileName(strGMdirs(I))
                        If strFileName <> "base" Then AddMod(strFileName)
                    End If
                Next
                pFileName = "hl.exe"
            Case "CnC Generals : Zero Hour"
                strFolder = GetWorkingPath()
                ' Scans files, not folders. Each .big archive in the working folder whose base
                ' name is not in the list below becomes a mod named by its file name without
                ' extension. The extension test is case-insensitive, so .BIG also matches, and
                ' pFileName is left untouched.
                Dim strcncfiles() As String = System.IO.Directory.GetFiles(strFolder)
                For I = 0 To strcncfiles.GetUpperBound(0)
                    If System.IO.Path.GetExtension(strcncfiles(I)) = ".big" Then
                        strFileName = System.IO.Path.GetFileNameWithoutExtension(strcncfiles(I))
                        If strFileName <> "AudioZH" And strFileName <> "AudioFrenchZH" And _
                        strFileName <> "FrenchZH" And strFileName <> "gensecZH" And strFileName <> "INIZH" _
                        And strFileName <> "MapsZH" And strFileName <> "MusicZH" And strFileName <> "shadersZH" _
                        And strFileName <> "SpeechZH" And strFileName <> "SpeechFrenchZH" And strFileName <> "TerrainZH" _
                        And strFileName <> "TexturesZH" And strFileName <> "W3DZH" And strFileName <> "WindowZH" _
                        And strFileName <> "Music" _
                        And strFileName <> "PatchZH" And strFileName <> "W3DFrenchZH" Then
                            AddMod(strFileName)
                        End If
                    End If
                Next
            Case "CnC Generals"
                strFolder = GetWorkingPath()
                ' Same file scan as Zero Hour, with the base game's own list of excluded archive
                ' names.
                Dim strcncfiles() As String = System.IO.Directory.GetFiles(strFolder)
                For I = 0 To strcncfiles.GetUpperBound(0)
                    If System.IO.Path.GetExtension(strcncfiles(I)) = ".big" Then
                        strFileName = System.IO.Path.GetFileNameWithoutExtension(strcncfiles(I))
                        If strFileName <> "Audio" And strFileName <> "AudioFrench" And _
                        strFileName <> "French" And strFileName <> "gensec" And strFileName <> "INI" _
                        And strFileName <> "Maps" And strFileName <> "Music" And strFileName <> "shaders" _
                        And strFileName <> "Speech" And strFileName <> "SpeechFrench" And strFileName <> "Terrain" _
                        And strFileName <> "Textures" And strFileName <> "W3D" And strFileName <> "Window" _
                        Then
                            AddMod(strFileName)
                        End If
                    End If
                Next
        End Select

        Exit Sub
Debug:
        LogMessage("Game.PopulateModlist" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Sub

    '***********************************************************************************************************************
    '********** Définition de la méthode GetWorkingPath de la classe Game (Chemin du répertoire de travail)          *******
    '***********************************************************************************************************************
    Public Function GetWorkingPath() As String
        On Error GoTo Debug
        ' Copies the executable path so that only the local buffer is trimmed.
        Dim strBuffer As String = pPathName         '-- Buffer de traitement
        ' Strips one character at a time until the last one is a backslash; C:\Games\X\bin\x.exe
        ' becomes C:\Games\X\bin\. The result keeps its trailing backslash. A path with no
        ' backslash makes Left get a negative length and raise, so the handler logs and the
        ' function returns Nothing.
        While (Right(strBuffer, 1) <> "\")
            strBuffer = Left(strBuffer, Len(strBuffer) - 1)
        End While
        GetWorkingPath = strBuffer

        Exit Function
Debug:
        LogMessage("Game.GetWorkingPath" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Function

    '***********************************************************************************************************************
    '********** Définition de la méthode Destroy de la classe Game (Destruction de l'objet)                          *******
    '***********************************************************************************************************************
    Public Function Destroy() As Object
        On Error GoTo Debug
        Dim intRecord As Integer
        Dim intIndex As Integer
        Dim pModification As Modification

        ' Uses the same positional removal as PopulateModlist, then drops the collection so the
        ' next MyMods call starts a new, empty one. The function never assigns its result, so it
        ' returns Nothing.
        If pMyMods IsNot Nothing Then
            For Each pModification In pMyMods
                intRecord = CInt(pModification.GetIndex()) - intIndex
                pModification.Destroy()
                MyMods().Remove(intRecord)
                intIndex = intIndex + 1
            Next
            pMyMods = Nothing
        End If

        Exit Function
Debug:
        LogMessage("Game.Destroy" & vbTab & "Erreur : " & Err.Number & vbTab & "Description : " & Err.Description & vbTab & "Ligne : " & Err.Erl & vbTab & "Source : " & Err.Source)
    End Function


End Class
