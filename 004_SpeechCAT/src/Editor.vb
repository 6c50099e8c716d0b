Option Strict Off
Option Explicit On
Imports TXTextControl
Imports Infragistics.Win.UltraWinToolbars
Imports System.ComponentModel

Partial Public Class Editor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bound in the constructor to the txtWords control, so the transcript's text is shown and
    ''' edited in that control.
    ''' </summary>
    Private mTranscript As Transcript
    Private msIncludeFile As String
#Region "Class Lifetime"

    ''' <summary>
    ''' Order matters: InitializeComponent must run before the Transcript is built, because txtWords
    ''' is created there, and the style must be read before its display set path can be checked.
    ''' </summary>
    Public Sub New(sIncludeFile As String, sStyleFile As String)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mTranscript = New Transcript(txtWords, Nothing)

        ' Keeps the path as passed in; only the title bar shows it in upper case.
        msIncludeFile = sIncludeFile

        mStatus = New StatusWrapper(Status)
        mStyle = New Style(sStyleFile)
        ' When the style's display set file is missing, mDisplaySet stays Nothing, so any code
        ' using it must allow for that.
        If IO.File.Exists(mStyle.DisplaySetFile) Then mDisplaySet = New DisplaySet(mStyle.DisplaySetFile)

        'Change the label in the window title bar
        Me.Text = Me.Text & ": " & sIncludeFile.ToUpper

        'Load file
        mTranscript.LoadFile(sIncludeFile)

        ' Runs last, after the style is read and the include file is loaded into the editor.
        SetReplacementFieldNames()

    End Sub

    ''' <summary>
    ''' Releases the designer's component container only on an explicit dispose, then lets the base
    ''' form free its own resources.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

#Region "Form variables"

    Private mStatus As StatusWrapper
    Private mfChanged As Boolean
    Private mfBlockKey As Boolean
    Private mfWordMovement As Boolean
    ''' <summary>
    ''' Declared WithEvents so this form can handle the dialog's events while it is open.
    ''' </summary>
    Private WithEvents mfrmFindReplace As FindReplace
    Private WithEvents mfrmPromptFileNameNew As PromptText
    ''' <summary>
    ''' Created as a field initializer, so it already exists when the constructor body starts.
    ''' </summary>
    Private mWordSwaps As New WordSwaps("Word Swap")
    Private mStyle As Style
    Private mPrinter As AsPrinter
    Private mDisplaySet As DisplaySet

#End Region

#Region "Spell checking variables"

    Private miSpellStart As Integer
    Private miSpellLength As Integer
    Private mfSpellCheckingSelectionOnly As Boolean
    ''' <summary>
    ''' Both start at -1 rather than 0, so an unset range can be told apart from one that starts at
    ''' offset 0.
    ''' </summary>
    Private miMarkedTextStart As Integer = -1
    Private miMarkedTextLength As Integer = -1

#End Region

#Region "COM Designer stuff"

    Friend WithEvents UltraToolbarsManager As UltraToolbarsManager
    Friend WithEvents Archive_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _Archive_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Archive_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Archive_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Archive_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents txtWords As TXTextControl.TextControl
    Friend WithEvents RapidSpellAsYouType As Keyoti.RapidSpell.RapidSpellAsYouType
    Friend WithEvents TxTextControlAdapter As Keyoti.RapidSpell.TXTextControlAdapter
    Friend WithEvents RapidSpellDialog As Keyoti.RapidSpell.RapidSpellDialog
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar

#End Region

End Class
