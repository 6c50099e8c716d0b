' Keeps a list of StyleSet archives in the inherited mFileSet array, with miCount as its length.
' Add appends one set at a time. Import goes through the sets in the order they were added: for
' each one it creates the directories its entries need, then calls Extract. Add only logs
' failures, while Import logs them and returns False.
Option Strict On
Option Explicit On 
Imports System.IO
Imports Infragistics.Win.UltraWinStatusBar

''' --------------------------------------------------------------------------------
''' <summary>
'''       Collection of style sets.
''' </summary>
''' --------------------------------------------------------------------------------
 
Public Class StyleSets
    Inherits FileSets

#Region "New"
    Public Sub New(ByVal oStatus As UltraStatusBar)
        MyBase.New(oStatus)
    End Sub
#End Region

#Region "Add"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''      Add a member to the collection
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    ''' 
    Public Overloads Sub Add(ByVal oStyleSet As StyleSet)
        Try
            ' Grows the array by exactly one slot per call. With miCount 2, ReDim Preserve
            ' mFileSet(2) gives three slots and the new set goes to index 2.
            ReDim Preserve mFileSet(miCount)

            mFileSet(miCount) = oStyleSet

            miCount += 1
        Catch ex As Exception
            ' The failure is logged only, so the caller cannot tell the set was not added.
            gLogger.WriteException(ex, "StyleSets", "Add")
        End Try
    End Sub
#End Region

#Region "Import, SetImportFailed"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''      Extract the files of every style set in the collection
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    ''' 
    Public Function Import() As Boolean
        Try

            ' With no sets, nothing is extracted and Import returns its default value, False.
            If miCount <> 0 Then

                Dim iCaseSetIndex As Integer
                Dim iCaseIndex As Integer
                Dim oCaseSet As StyleSet

                For iCaseSetIndex = 0 To miCount - 1
                    ' Every entry is cast to StyleSet. An entry of another type throws
                    ' InvalidCastException, which the Catch turns into False.
                    oCaseSet = CType(mFileSet(iCaseSetIndex), StyleSet)
                    For iCaseIndex = 0 To oCaseSet.ContainedFileCount - 1
                        ' Checks the entry's own path for a directory, then creates the entry's
                        ' parent folder, resolved through Win32API.ActualPath.
                        If Not System.IO.Directory.Exists(oCaseSet.ContainedFiles(iCaseIndex)) Then
                            System.IO.Directory.CreateDirectory(Win32API.ActualPath(Path.GetDirectoryName(oCaseSet.ContainedFiles(iCaseIndex))))
                        End If

                    Next iCaseIndex
                    ' An exception here stops the remaining sets, while earlier sets stay
                    ' extracted.
                    oCaseSet.Extract()
                Next iCaseSetIndex
                Import = True
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "StyleSets", "Import")
            Import = False
        End Try
    End Function
#End Region
End Class
