Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' Base for plain-text transcript exporters: subclasses implement Generate, report progress
''' through Status, and read the Job through mJob.
''' </summary>
Public MustInherit Class AsciiGenerator

    Event Status(ByVal sMsg As String)

    ''' <summary>
    ''' In Visual Basic only the declaring class can raise an event, so derived exporters must
    ''' go through this method to report progress.
    ''' </summary>
    Protected Sub RaiseStatus(ByVal sMsg As String)
        RaiseEvent Status(sMsg)
    End Sub

    ''' <summary>
    ''' This is the backing field for Job; derived classes read it directly, and the property
    ''' stores any value, Nothing included, without checks.
    ''' </summary>
    Protected mJob As Job

    Property Job() As Job
        Get
            Return mJob
        End Get
        Set(ByVal Value As Job)
            mJob = Value
        End Set
    End Property

    ''' <summary>
    ''' Rewrites sFile in place as cover, then transcript, then certificate, all as plain text,
    ''' with Cover.txt in PathTemp as the working copy.
    ''' </summary>
    Sub AddHeaderAndFooter(ByVal txtWords As AxRichTextLib.AxRichTextBox, ByVal sFile As String, _
                                                ByVal sCover As String, ByVal sCert As String)
        Try


            ' A cover or certificate counts as present only if its path is non-null, non-empty
            ' and names an existing file; otherwise it is skipped.
            Dim fCover As Boolean = (sCover IsNot Nothing) AndAlso (sCover.Length > 0) AndAlso System.IO.File.Exists(sCover)
            Dim fCert As Boolean = (sCert IsNot Nothing) AndAlso (sCert.Length > 0) AndAlso System.IO.File.Exists(sCert)
            ' When neither is present, sFile is left untouched and the control is never used.
            If fCover = False AndAlso fCert = False Then
                Return
            End If

            Dim msrtf As New MsRTF(txtWords)

            If fCover Then

                ' The control is emptied first so that only the cover's content ends up in
                ' Cover.txt.
                msrtf.ClearAll()
                If IsRichTextFile(sCover) Then
                    msrtf.LoadFile(sCover)
                Else
                    msrtf.LoadTextFile(sCover)
                End If

                ' Saving through the control turns a rich-text cover into plain text before
                ' the transcript is appended to it.
                msrtf.SaveTextFile(Main.gProduct.PathTemp & "Cover.txt")
                'append the transcript file to the end of the Cover file
                Utils.AppendToTextFile(Utils.TextFileToString(sFile), _
                         Main.gProduct.PathTemp & "Cover.txt")
            Else
                ' With no cover, the transcript alone becomes the working copy, so a
                ' certificate can still be appended after it.
                Utils.SafeCopyFile(sFile, Main.gProduct.PathTemp & "Cover.txt", True)
            End If
            If fCert Then
                ' The control is cleared again so the cover's text is not saved into Cert.txt.
                msrtf.ClearAll()

                If IsRichTextFile(sCert) Then
                    msrtf.LoadFile(sCert)
                Else
                    msrtf.LoadTextFile(sCert)
                End If
                msrtf.SaveTextFile(Main.gProduct.PathTemp & "Cert.txt")
                'copy the Cert file to end of the Cover file
                Utils.AppendToTextFile(Utils.TextFileToString(Main.gProduct.PathTemp & "Cert.txt"), _
                        Main.gProduct.PathTemp & "Cover.txt")

            End If
            ' Only this final copy writes back to sFile, so a failure at any earlier step
            ' leaves the original transcript as it was.
            Utils.SafeCopyFile(Main.gProduct.PathTemp & "Cover.txt", sFile, True)

        Catch ex As Exception
            ' Exceptions are logged and not rethrown, so callers get no sign that the cover or
            ' certificate was not added.
            Main.gLogger.WriteException(ex, "AsciiGenerator", "AddHeaderAndFooter")
        End Try

    End Sub
    '-------------------------------------------------------------------------
    ' Generate a .ascii file from the current Job
    '-------------------------------------------------------------------------
    Public MustOverride Function Generate(ByVal fLineNumbers As Boolean, _
                                          ByVal sFileSrc As String, _
                                          ByVal sFileDest As String, _
                                          ByVal iStartPage As Integer, _
                                          ByVal iLinesPerPage As Integer, _
                                          ByVal fWithPageBreaks As Boolean, _
                                          ByVal fFriendlyPageNumbering As Boolean, _
                                          ByVal fLimitToLinesPerPage As Boolean, _
                                          ByVal iBeginSingleSpaceCount As Integer, _
                                          ByVal iEndSingleSpaceCount As Integer, _
                                          ByVal fFakeLineNumbering As Boolean, _
                                          ByVal fLeadWithBlankLine As Boolean, _
                                          ByVal fPageNumberWithPageBreak As Boolean, _
                                          ByVal fNoLineOrPageNumbers As Boolean, _
                                          ByVal fTimeStamps As Boolean, _
                                          ByVal fRightOrLeft As Boolean, _
                                          ByVal exportSRT As Boolean, _
                                          ByVal timestampFormat As Integer, _
                                          ByVal exportSCC As Boolean, _
                                          ByVal chkRight As Boolean, _
                                          ByVal IsAmericanSRT As Boolean, _
                                          ByVal TimestampIncludesMilliseconds As Boolean) As Boolean


End Class
