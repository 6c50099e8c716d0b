Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' Wraps one toolbars manager; all tools it creates or places live in that manager, and every
''' method but InsertButton logs exceptions instead of rethrowing them.
''' </summary>
Public Class UltraToolbarHelper

    Private ReadOnly _manager As UltraToolbarsManager

    Public Sub New(ByVal manager As UltraToolbarsManager)
        _manager = manager
    End Sub

    ''' <summary>
    ''' Adds a main menu bar holding one popup menu keyed and captioned sKey, then creates a button
    ''' for each entry of sKeys, using the caption at the same position, so sCaptions needs at least
    ''' as many entries.
    ''' </summary>
    Public Sub CreateMenu(sKey As String, sKeys() As String, sCaptions() As String, sFirstInGroup() As String)
        Try
            Dim toolbar = _manager.Toolbars.AddToolbar(sKey)
            toolbar.IsMainMenuBar = True

            ' The popup is registered in the manager's Tools first, so that AddTool on the toolbar
            ' can place an instance of it by key.
            Dim popupTool As New PopupMenuTool(sKey)

            popupTool.SharedProps.Caption = sKey

            _manager.Tools.Add(popupTool)

            ' Add the tool to the toolbar -
            Dim insertedTool As PopupMenuTool =
                CType(toolbar.Tools.AddTool(sKey), PopupMenuTool)

            ' nIdx starts at 0 and pairs each key with its caption, so the third key gets
            ' sCaptions(2).
            Dim nIdx As Integer

            For Each sKey In sKeys
                CreateTool(sKey, sCaptions(nIdx))

                Dim toolBase As ToolBase = insertedTool.Tools.AddTool(sKey)
                ' An entry starts a new group only when its key appears in sFirstInGroup.
                toolBase.InstanceProps.IsFirstInGroup = sFirstInGroup.Contains(toolBase.Key)
                nIdx += 1
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "UltraToolbarHelper", "CreateMenu")
        End Try
    End Sub

    Public Sub CreateTool(
        ByVal sKey As String, Optional sCaption As String = Nothing,
        Optional bitmap As Bitmap = Nothing, Optional shortcut As Shortcut = Shortcut.None)
        Try
            Dim buttonTool As New ButtonTool(sKey)

            ' A Nothing caption falls back to the key as visible text.
            buttonTool.SharedProps.Caption = If(sCaption, sKey)

            If bitmap IsNot Nothing Then
                buttonTool.SharedProps.AppearancesSmall.Appearance.Image = bitmap
            End If

            buttonTool.SharedProps.Shortcut = shortcut

            _manager.Tools.Add(buttonTool)
        Catch ex As Exception
            gLogger.WriteException(ex, "UltraToolbarHelper", "CreateTool")
        End Try
    End Sub

    Public Sub InsertTool(
        ByVal sMenu As String, ByVal sAfterOption As String,
        ByVal sKey As String, Optional fIsFirstInGroup As Boolean = False)
        Try
            ' sKey names a tool already registered in the manager, such as one made by CreateTool.
            Dim mnuTool As PopupMenuTool = _manager.Tools(sMenu)

            ' With no anchor option nIdx is -1, so the tool goes to position 0; otherwise it goes
            ' right after the anchor, so an anchor at index 3 gives position 4.
            Dim nIdx As Integer = If(sAfterOption Is Nothing, -1, mnuTool.Tools(sAfterOption).Index)

            Dim toolBase As ToolBase =
                    mnuTool.Tools.InsertTool(nIdx + 1, sKey)

            toolBase.InstanceProps.IsFirstInGroup = fIsFirstInGroup
        Catch ex As Exception
            gLogger.WriteException(ex, "UltraToolbarHelper", "InsertTool")
        End Try
    End Sub

    ''' <summary>
    ''' Places a registered tool on a toolbar just after sAfterOption; with no handler here,
    ''' exceptions reach the caller.
    ''' </summary>
    Public Sub InsertButton(ByVal sMenu As String, ByVal sAfterOption As String, ByVal sKey As String)
        Dim nIdx As Integer = _manager.Toolbars(sMenu).Tools(sAfterOption).Index
        _manager.Toolbars(sMenu).Tools.InsertTool(nIdx + 1, sKey)
    End Sub

End Class
