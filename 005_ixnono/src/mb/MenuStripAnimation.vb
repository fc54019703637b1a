Namespace mb

    ''' <summary>
    ''' フォームのメニュー(MenuStrip のドロップダウンとコントロールの ContextMenuStrip)を、
    ''' 開くときにフェードインさせる。Uan でアニメーションを使い、UseN で入れ子のサブメニューにも使う。
    ''' </summary>
    Public Class MenuStripAnimation

        ''' <summary>
        ''' Opacity rises by 1/8 on each 15 ms tick, so a menu fades in over 8 ticks, about 120 ms.
        ''' </summary>
        Private Const Steps As Integer = 8
        Private ReadOnly timer As New Timer With {.Interval = 15}
        Private ReadOnly fading As New List(Of ToolStripDropDown)
        ''' <summary>
        ''' Dropdowns that already have handlers; the check in Hook keeps a dropdown reached twice
        ''' from getting its handlers twice.
        ''' </summary>
        Private ReadOnly hooked As New List(Of ToolStripDropDown)

        ''' <summary>開くときにフェードインさせるとき True。</summary>
        Public Uan As Boolean = False
        ''' <summary>True のとき、サブメニューもフェードインさせる。</summary>
        Public UseN As Boolean = False

        Public Sub New(ByVal form As Form)
            AddHandler timer.Tick, AddressOf FadeStep
            ' The shared timer is disposed with the form.
            AddHandler form.FormClosed, Sub() timer.Dispose()
            ' Only menus present when the constructor runs are hooked; a ContextMenuStrip or item
            ' added later does not fade.
            HookControls(form)
        End Sub

        Private Sub HookControls(ByVal c As Control)
            If c.ContextMenuStrip IsNot Nothing Then Hook(c.ContextMenuStrip, False)
            ' Dropdowns of a strip's own items are top-level (nested False); HookItems on a
            ' dropdown marks everything below it as nested.
            If TypeOf c Is ToolStrip Then HookItems(DirectCast(c, ToolStrip).Items, False)
            For Each child As Control In c.Controls
                HookControls(child)
            Next
        End Sub

        Private Sub HookItems(ByVal items As ToolStripItemCollection, ByVal nested As Boolean)
            For Each item As ToolStripItem In items
                Dim di As ToolStripDropDownItem = TryCast(item, ToolStripDropDownItem)
                ' Only items that have dropdown items at hook time are hooked.
                If di IsNot Nothing AndAlso di.HasDropDownItems Then Hook(di.DropDown, nested)
            Next
        End Sub

        Private Sub Hook(ByVal dd As ToolStripDropDown, ByVal nested As Boolean)
            If hooked.Contains(dd) Then Return
            hooked.Add(dd)
            AddHandler dd.Opening, Sub()
                                       ' Uan and UseN are read at each opening, so changing them
                                       ' affects the next menu to open; a nested menu starts at 0
                                       ' only when UseN is True.
                                       If Uan AndAlso (UseN OrElse Not nested) Then dd.Opacity = 0
                                   End Sub
            AddHandler dd.Opened, Sub()
                                      ' A menu left at full opacity is not queued, so the timer
                                      ' runs only while something is fading.
                                      If dd.Opacity < 1 Then
                                          fading.Add(dd)
                                          timer.Start()
                                      End If
                                  End Sub
            HookItems(dd.Items, True)
        End Sub

        Private Sub FadeStep(ByVal sender As Object, ByVal e As EventArgs)
            ' The loop runs over a copy because finished menus are removed from the list inside
            ' the loop.
            For Each dd As ToolStripDropDown In fading.ToArray
                ' 0 → 0.125 → … → 1.0 after 8 ticks; Math.Min keeps the value from passing 1.
                dd.Opacity = Math.Min(1.0, dd.Opacity + 1.0 / Steps)
                If dd.Opacity >= 1 Then fading.Remove(dd)
            Next
            If fading.Count = 0 Then timer.Stop()
        End Sub

    End Class

End Namespace
