' Holds the main window's shared state and the references to its controls. Public fields such as
' the selected game, the selected mod index, the preparation flag and a thread reference are open
' for any code to read and write. The constructor runs base form setup first, then
' InitializeComponent. Dispose releases the components container only during explicit disposal,
' and always passes the call on to the base form.
Imports System.ComponentModel
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Declares"

    ''' <summary>
    ''' Starts as a fixed literal. No code in this file changes it later.
    ''' </summary>
    Public Version As String = "0.91b"
    Public StatsURL As String
    Public timed As Integer


    ''' <summary>
    ''' Defaults to False, because no initializer is given.
    ''' </summary>
    Public ModsPanel As Boolean
    ''' <summary>
    ''' No row (-1) until a game's mods were browsed, so no game counts as last browsed before one was.
    ''' </summary>
    Public SelectedGame As Integer = -1
    ''' <summary>
    ''' Defaults to 0, not -1, so before anything assigns it, this field cannot tell "first row"
    ''' from "nothing chosen yet".
    ''' </summary>
    Public SelectedModIndex As Integer
    ''' <summary>
    ''' Also starts at 0. Unlike SelectedGame, it has no -1 value to mark that no game was chosen.
    ''' </summary>
    Public LastGameSelected As Integer

    ''' <summary>
    ''' Starts as Nothing. The shown code never assigns it, so it must be set before use to avoid a
    ''' NullReferenceException.
    ''' </summary>
    Public obj As JalraRo

    ''' <summary>
    ''' This is the only flag here that starts True. The other Boolean field starts False.
    ''' </summary>
    Public Preparation As Boolean = True

    ''' <summary>
    ''' Holds only a reference to a thread and starts as Nothing. Creating or starting the thread
    ''' happens somewhere else.
    ''' </summary>
    Public PopulateNewsThread As System.Threading.Thread

#End Region

    ''' <summary>
    ''' Stays Nothing unless something assigns a container. Dispose tests for this case before
    ''' calling into it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' MyBase.New must run first so the underlying Form exists before InitializeComponent creates
    ''' and attaches controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' disposing is True for an explicit Dispose call and False when called from a finalizer. Only
    ''' the True path touches the managed components container, because during finalization it may
    ''' already be collected.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' Guards the case where no container was ever assigned, so disposing a form without
            ' components does not throw.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both the disposing and the finalizer paths, so the base Form always releases its
        ' own resources.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Declaring controls WithEvents lets handler methods bind with Handles clauses. When a field
    ''' is reassigned, its handlers move to the new object. Each field is Nothing until assigned.
    ''' </summary>
    Friend WithEvents ImageListMenu As System.Windows.Forms.ImageList
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lst_getnewsfrequency As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_LaunchMod As System.Windows.Forms.Label
    Friend WithEvents lbl_VisitModWebsite As System.Windows.Forms.Label
    Friend WithEvents lbl_ModDescription As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents lbl_ModName As System.Windows.Forms.Label
    Friend WithEvents Panel_ModsProperties As System.Windows.Forms.Panel
    Friend WithEvents Panel_GamesProperties As System.Windows.Forms.Panel
    ''' <summary>
    ''' A control type from an external library. Its behaviour is not defined in this file.
    ''' </summary>
    Friend WithEvents FormMover1 As branotia.Windows.Forms.FormMover
    Friend WithEvents lbl_RefreshTime As System.Windows.Forms.Label
    ''' <summary>
    ''' A Timer raises Tick on the UI thread, so its handlers can update controls directly, unlike
    ''' work done on PopulateNewsThread.
    ''' </summary>
    Friend WithEvents TimerNews As System.Windows.Forms.Timer
    Friend WithEvents btn_SetEnglish As System.Windows.Forms.Button
    Friend WithEvents txtProxyServer As System.Windows.Forms.TextBox
    Friend WithEvents btn_SetFrench As System.Windows.Forms.Button
    Friend WithEvents lbl_getnewsperiod As System.Windows.Forms.Label
    Friend WithEvents lbl_proxydomain As System.Windows.Forms.Label
    Friend WithEvents txtProxyLogin As System.Windows.Forms.TextBox
    Friend WithEvents lbl_proxypass As System.Windows.Forms.Label
    Friend WithEvents txtProxyPass As System.Windows.Forms.TextBox
    Friend WithEvents lbl_proxylogin As System.Windows.Forms.Label
    Friend WithEvents txtProxyDomain As System.Windows.Forms.TextBox
    Friend WithEvents lbl_ProxyServer As System.Windows.Forms.Label
    Friend WithEvents ChkProxy As System.Windows.Forms.CheckBox
    Friend WithEvents ChkGetNewsAtStartUp As System.Windows.Forms.CheckBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lbl_VLine As System.Windows.Forms.Label
    Friend WithEvents lbl_InfoJalraro As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lbl_InfoFenvazo As System.Windows.Forms.Label
    Friend WithEvents lbl_InfoGalveno As System.Windows.Forms.Label
    Friend WithEvents lbl_InfoPmods As System.Windows.Forms.Label
    Friend WithEvents Panel_About As System.Windows.Forms.Panel
    Friend WithEvents lbl_InfoResponsible As System.Windows.Forms.Label
    Friend WithEvents lbl_InfoThanks As System.Windows.Forms.Label
    Friend WithEvents Panel_Config As System.Windows.Forms.Panel
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Wraps an ActiveX browser control. It must be created and disposed on the UI thread like the
    ''' other controls.
    ''' </summary>
    Friend WithEvents AxWebBrowser1 As AxSHDocVw.AxWebBrowser
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents pic_ParentGame As System.Windows.Forms.PictureBox
    Friend WithEvents lblAbout As System.Windows.Forms.Label
    Friend WithEvents lbl_ParentGameName As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents grp_news As System.Windows.Forms.GroupBox
    Friend WithEvents lblConfig As System.Windows.Forms.Label
    Friend WithEvents grp_language As System.Windows.Forms.GroupBox
    Friend WithEvents btn_saveconfig As System.Windows.Forms.Button
    Friend WithEvents lblModlist As System.Windows.Forms.Label
    Friend WithEvents lbl_LaunchGame As System.Windows.Forms.Label
    Friend WithEvents lblNews As System.Windows.Forms.Label
    Friend WithEvents Panel_Modlist As System.Windows.Forms.Panel
    Friend WithEvents Panel_News As System.Windows.Forms.Panel
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_browse As System.Windows.Forms.Button
    Friend WithEvents txtGamePathName As System.Windows.Forms.TextBox
    Friend WithEvents lbl_gamepath As System.Windows.Forms.Label
    Friend WithEvents lbl_GameWebsite As System.Windows.Forms.Label
    Friend WithEvents lbl_cantfindgame As System.Windows.Forms.Label
    Friend WithEvents lbl_searchgamenews As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_Version As System.Windows.Forms.Label
    Friend WithEvents lbl_designer As System.Windows.Forms.Label
    Friend WithEvents lbl_Author As System.Windows.Forms.Label
    Friend WithEvents ChkHideUninstalledGames As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_PMwebsites As System.Windows.Forms.Label
    Friend WithEvents lbl_warning As System.Windows.Forms.Label
    Friend WithEvents lbl_news As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' Declared last among the controls. Its items, columns and images come from whatever code
    ''' populates it, not from this declaration.
    ''' </summary>
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
