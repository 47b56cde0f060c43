' Shows the items of several RSS feeds one at a time on a glass form, stepped through with taskbar
' thumbnail-toolbar buttons. The Load event calls RefreshRSS. It reads feed URLs from feed.txt and
' flattens every channel's items into feedItems. The Shown event then attaches the toolbar. Each
' button handler moves the shared c_index and calls SetUI. SetUI wraps the title and description
' into two labels. Refresh reloads everything, and View more opens the current item's link.
Imports VistaControls.ThemeText
Imports VistaControls.Dwm
Imports Microsoft.WindowsAPICodePack.Taskbar
Imports Microsoft.WindowsAPICodePack.Shell
Imports System.IO

Public Class Form1
    ''' <summary>
    ''' FixLines breaks the text before every 43rd character it counts. A 100-character text becomes
    ''' lines of 42, 43 and 15 characters, split mid-word if needed.
    ''' </summary>
    Const linewidth As Integer = 43
    ''' <summary>
    ''' Holds the items of all feeds in file order, so one index runs across feed boundaries.
    ''' RefreshRSS replaces the whole list.
    ''' </summary>
    Private feedItems As ArrayList
    ''' <summary>
    ''' Navigation keeps this within 0 to Count - 1. With no items, Last and Next leave it at -1,
    ''' which SetUI and openinbrowser tolerate because both check Count first.
    ''' </summary>
    Public c_index As Integer = 0
    
    Public rssitems As List(Of RSSItem)
    Public rsschannels As List(Of RSSChannel)

    'Thumbnail toolbar buttons
    Private buttonFirst As ThumbnailToolbarButton
    Private buttonPrevious As ThumbnailToolbarButton
    Private buttonMarkRead As ThumbnailToolbarButton
    Private viewMore As ThumbnailToolbarButton
    Private buttonNext As ThumbnailToolbarButton
    Private buttonLast As ThumbnailToolbarButton

    'This making the jumplist.
    Dim jList As JumpList
    Dim unRead As JumpListCustomCategory
    Dim read As JumpListCustomCategory
    Dim dummyitem As JumpListLink

    Sub DownloadFeed()

    End Sub

    Sub Jumpthelist()
        jList = JumpList.CreateJumpList

        jList.ClearAllUserTasks()

        unRead = New JumpListCustomCategory("Unread")
        read = New JumpListCustomCategory("Read")

        jList.AddCustomCategories(unRead, read)

        dummyitem = New JumpListLink("C:\boot.ini", "Boot.ini")
        dummyitem.IconReference = New IconReference("C:\windows\system32\shell32.dll", 5)
        jList.AddUserTasks(dummyitem)


        ' None of the categories or tasks reach the taskbar until Refresh commits them.
        jList.Refresh()
    End Sub

    Function FixLines(ByVal text As String) As String

        Dim line As Integer = 0
        Dim text2 As String = ""
        ' The counter resets to 0 on a break, and the character that triggered the break starts
        ' the new line.
        For Each c As Char In text.ToCharArray
            line += 1
            If line = linewidth Then
                line = 0
                text2 &= vbCrLf & c
            Else
                text2 &= c
            End If
        Next
        Return text2
    End Function
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the form hidden while RefreshRSS downloads every feed synchronously.
        Opacity = 0
        Me.Visible = False
        DwmManager.EnableGlassSheet(Me)

        RefreshRSS()
        Me.Visible = True
    End Sub

    Sub RefreshRSS()
        ' The path is relative to the working directory, so a missing file throws here. Every
        ' line, blank ones included, is passed to RSSChannel as a URL.
        Dim urls() As String = File.ReadAllLines("feed.txt")
        feedItems = New ArrayList()
        For Each url In urls

            Dim rss As New RSSChannel(url)
            For Each y As RSSItem In rss.GetChannelItems
                feedItems.Add(y)
            Next
        Next
        ' A reload always returns to the first item. With no item in any feed, SetUI(0) clears the
        ' labels.
        c_index = 0
        SetUI(0)
    End Sub
    ''' <summary>
    ''' ind must be from 0 to feedItems.Count - 1 when there are items; with none, both labels are
    ''' cleared. Title and Description are late-bound because feedItems is an ArrayList.
    ''' </summary>
    Sub SetUI(ByVal ind As Integer)
        If feedItems.Count = 0 Then
            TitleLabel.Text = ""
            ThemedLabel2.Text = ""
            Return
        End If

        TitleLabel.Text = FixLines(feedItems(ind).Title)
        ' The description is cut at its first div class before wrapping.
        ThemedLabel2.Text = FixLines(RemoveThatStupidDiv(feedItems(ind).Description))
    End Sub

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Sub Form1_shown() Handles Me.Shown
        Opacity = 0

        ''define
        buttonFirst = New ThumbnailToolbarButton(My.Resources.arrowfirst, "First")
        buttonPrevious = New ThumbnailToolbarButton(My.Resources.arrowleft, "Previous")
        buttonMarkRead = New ThumbnailToolbarButton(My.Resources.markread, "Refresh")
        viewMore = New ThumbnailToolbarButton(My.Resources.viewmore, "View more...")
        buttonNext = New ThumbnailToolbarButton(My.Resources.arrowright, "Next")
        buttonLast = New ThumbnailToolbarButton(My.Resources.arrow_last, "Last")


        ' Only View more closes the thumbnail preview on click. The others keep it open so several
        ' steps can be taken in a row.
        viewMore.DismissOnClick = True
        buttonMarkRead.DismissOnClick = False
        buttonFirst.DismissOnClick = False
        buttonLast.DismissOnClick = False
        buttonNext.DismissOnClick = False
        buttonPrevious.DismissOnClick = False


        AddHandler buttonFirst.Click, AddressOf buttonFirst_click
        AddHandler buttonLast.Click, AddressOf buttonLast_click
        AddHandler buttonNext.Click, AddressOf buttonNext_click
        AddHandler buttonPrevious.Click, AddressOf buttonPrev_click
        AddHandler buttonMarkRead.Click, AddressOf buttonMarkRead_Click
        AddHandler viewMore.Click, AddressOf viewmore_Click
        

        ' Add a Thumbnail Toolbar with the custom button to the window
        TaskbarManager.Instance.ThumbnailToolbars.AddButtons(Handle, buttonFirst, buttonPrevious, buttonMarkRead, viewMore, buttonNext, buttonLast)
    End Sub
    Function RemoveThatStupidDiv(ByVal text As String)
        ' Example: "Hi<div class='x'>more" becomes "Hi`='x'>more", and splitting on the backtick
        ' keeps "Hi". A backtick already in the text also ends the result there.
        Return text.Replace("<div class", "`").Split("`")(0)
    End Function
    Sub buttonFirst_click()
        c_index = 0
        SetUI(c_index)
    End Sub
    Sub buttonLast_click()
        ' With an empty list this gives -1.
        c_index = feedItems.Count - 1
        SetUI(c_index)
    End Sub
    Sub buttonNext_click()
        c_index += 1
        If c_index > feedItems.Count - 1 Then
            c_index = feedItems.Count - 1
        End If
        SetUI(c_index)
    End Sub
    Sub buttonPrev_click()
        c_index -= 1
        ' Clamping stops at the first item rather than wrapping around.
        If c_index < 0 Then c_index = 0
        SetUI(c_index)
    End Sub
    Sub buttonMarkRead_Click()
        ' Re-reads every feed and resets to the first item; nothing is marked read.
        RefreshRSS()
    End Sub
    Sub viewmore_Click()
        ' Uses c_index as last set by navigation or refresh.
        openinbrowser(c_index)
    End Sub

    Sub openinbrowser(ByVal ind As Integer)
        Dim target As Uri = Nothing
        ' Only absolute http or https links are opened. Any other link, or no item, is ignored.
        If feedItems.Count > 0 AndAlso Uri.TryCreate(CStr(feedItems(ind).Link), UriKind.Absolute, target) AndAlso (target.Scheme = Uri.UriSchemeHttp OrElse target.Scheme = Uri.UriSchemeHttps) Then
            ' On Unix the address goes to xdg-open: Mono cannot shell-execute a URL.
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                Process.Start("xdg-open", target.AbsoluteUri)
            Else
                Process.Start(target.AbsoluteUri)
            End If
        End If
    End Sub
End Class
