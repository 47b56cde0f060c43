' Stand-in for the Windows API Code Pack (Microsoft.WindowsAPICodePack.Taskbar and .Shell), which
' works through the Windows 7 taskbar. Only the members that the program calls are here.

Namespace Microsoft.WindowsAPICodePack.Taskbar

    Public Class TaskbarManager
        Public Shared ReadOnly Property Instance As New TaskbarManager
        Public ReadOnly Property ThumbnailToolbars As New ThumbnailToolbarManager
    End Class

    Public Class ThumbnailToolbarManager

        ''' <summary>
        ''' Opens a small window, owned by the given one, with a button for each ThumbnailToolbarButton
        ''' in the order given; pressing one raises that button's Click.
        ''' </summary>
        Public Sub AddButtons(ByVal windowHandle As IntPtr, ByVal ParamArray buttons() As ThumbnailToolbarButton)
            Dim bar As New Form With {.Text = "Taskbar", .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink,
                                      .Owner = Control.FromHandle(windowHandle)}
            Dim row As New FlowLayoutPanel With {.AutoSize = True}
            For Each button In buttons
                Dim face As New Button With {.Text = button.Tooltip, .Image = button.Icon.ToBitmap(),
                                             .TextImageRelation = TextImageRelation.ImageAboveText, .AutoSize = True}
                AddHandler face.Click, Sub() button.RaiseClick()
                row.Controls.Add(face)
            Next
            bar.Controls.Add(row)
            bar.Show()
        End Sub
    End Class

    Public Class ThumbnailToolbarButton
        Public Event Click As EventHandler

        Public Sub New(ByVal icon As Icon, ByVal tooltip As String)
            Me.Icon = icon
            Me.Tooltip = tooltip
        End Sub

        Friend ReadOnly Property Icon As Icon
        Friend ReadOnly Property Tooltip As String
        Public Property DismissOnClick As Boolean

        Friend Sub RaiseClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>
    ''' There is no taskbar to show a jump list, so these only hold what they are given.
    ''' </summary>
    Public Class JumpList
        Private ReadOnly m_Categories As New List(Of JumpListCustomCategory)
        Private ReadOnly m_UserTasks As New List(Of JumpListLink)

        Public Shared Function CreateJumpList() As JumpList
            Return New JumpList
        End Function

        Public Sub ClearAllUserTasks()
            m_UserTasks.Clear()
        End Sub

        Public Sub AddCustomCategories(ByVal ParamArray categories() As JumpListCustomCategory)
            m_Categories.AddRange(categories)
        End Sub

        Public Sub AddUserTasks(ByVal ParamArray tasks() As JumpListLink)
            m_UserTasks.AddRange(tasks)
        End Sub

        Public Sub Refresh()
        End Sub
    End Class

    Public Class JumpListCustomCategory
        Private ReadOnly m_Name As String

        Public Sub New(ByVal name As String)
            m_Name = name
        End Sub
    End Class

    Public Class JumpListLink
        Private ReadOnly m_Path, m_Title As String

        Public Sub New(ByVal path As String, ByVal title As String)
            m_Path = path
            m_Title = title
        End Sub

        Public Property IconReference As Shell.IconReference
    End Class

End Namespace

Namespace Microsoft.WindowsAPICodePack.Shell

    Public Class IconReference
        Private ReadOnly m_Path As String
        Private ReadOnly m_Index As Integer

        Public Sub New(ByVal path As String, ByVal index As Integer)
            m_Path = path
            m_Index = index
        End Sub
    End Class

End Namespace
