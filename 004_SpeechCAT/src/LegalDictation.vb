Option Explicit On 
Option Strict On

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.Misc

''' <summary>
''' Dictation editor variant that reuses the base Dictation window but strips the speaker,
''' line-number, realtime, audio, reformat, connect and readback features when it loads.
''' </summary>
Public Class LegalDictation
  ' Keep track of window sizing and positioning.
  Private mSizeSaver As FormSizeSaver

  ' Public interfaces.
  '-------------------------------------------------------------------------
  Public Sub New(sFile As String)
    ' The base is given the file with an empty second argument and False; what those two values
    ' mean is decided in Dictation.
    MyBase.New(sFile, "", False)

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call
  End Sub

  ''' <summary>
  ''' Creates the size saver under the key "LegalDictation", so this window's size is stored apart
  ''' from other windows; SaveSize calls Save on the saver made here and so depends on this having
  ''' run first.
  ''' </summary>
  Public Overrides Sub SetSize()
    Try

      ' Make sure the window size is what we would like it to be.
      mSizeSaver = New FormSizeSaver(Me, "LegalDictation", 1)

    Catch eError As Exception
      gLogger.WriteException(eError, "LegalDictation", "SetSize")
      mStatus.ErrorMsg("There was a problem setting the window size.")
    End Try
  End Sub

  Public Overrides Sub SaveSize()
    Try
      mSizeSaver.Save()
    Catch eError As Exception
      gLogger.WriteException(eError, "LegalDictation", "SaveSize")
      mStatus.ErrorMsg("There was a problem saving the window size.")
    End Try
  End Sub
  ' Private functions.
  '----------------------------------------------------------------------
  Private Sub RemoveUnusedItems()
    Try
      ' Both displays are switched off before their toggle tools are removed, so the window stays
      ' in the hidden state with no menu item to turn them back on.
      Call Me.ShowHideSpeakersAndUntranslates(False, False)
      Call Me.ShowHideLineNumbers(False)
      ' Tools are removed one at a time by key; if one removal throws, the ones after it are
      ' skipped and the error is logged.
      Dim oTools As Infragistics.Win.UltraWinToolbars.RootToolsCollection = Me.UltraToolbarsManager.Tools
      oTools.Remove(oTools("Show / Hide Speakers And Untranslates"))
      oTools.Remove(oTools("Show / Hide Line Numbers"))
      oTools.Remove(oTools("Realtime"))
      oTools.Remove(oTools("Audio"))
      oTools.Remove(oTools("Reformat"))
      oTools.Remove(oTools("Speaker Information"))
      oTools.Remove(oTools("Connect"))
      oTools.Remove(oTools("Open For Readback"))

    Catch eError As Exception
      mStatus.ErrorMsg("There was a problem adjusting the menus.")
      gLogger.WriteException(eError, "LegalDictation", "RemoveUnusedItems")
    End Try
  End Sub

  Private Sub LegalDictation_Load(sender As Object, e As System.EventArgs) Handles Me.Load
    Try
      Call RemoveUnusedItems()
    Catch eError As Exception
      mStatus.ErrorMsg("There was a problem preparing the window.")
      gLogger.WriteException(eError, "LegalDictation", "Load")
    End Try
  End Sub
End Class
