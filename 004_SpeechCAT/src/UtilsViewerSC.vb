Option Explicit On
Module UtilsViewerSC


    ''' <summary>
    ''' Builds a fresh five-entry array and returns it through ByRef, so the caller holds the same
    ''' objects the combo is bound to, then preselects the row matching the stored spacing value.
    ''' </summary>
    Friend Sub SetLineSpacing(ByVal iLineSpacing As Integer, ByVal cboLineSpacing As Infragistics.Win.UltraWinGrid.UltraCombo, ByRef mtLineSpacing() As MemoryText)
        'used infragistics ultra combo box to display elements of array.
        'overcome issues with structures, EnumBuilders, and Binding each combo value to a member of the structure.
        'Note could not convert to function since call also occurs in Configuration

        mtLineSpacing = New MemoryText(4) {}
        mtLineSpacing(0) = New MemoryText("Single")
        mtLineSpacing(1) = New MemoryText("1.5")
        mtLineSpacing(2) = New MemoryText("Double")
        mtLineSpacing(3) = New MemoryText("2.5")
        mtLineSpacing(4) = New MemoryText("Triple")

        With cboLineSpacing
            ' The array order fixes the row indexes used below, so reordering the entries changes
            ' which label each stored value selects.
            .DataSource = mtLineSpacing

            ' For example, 480 selects row 2, "Double". A value not listed here leaves the
            ' selection as the binding set it.
            Select Case iLineSpacing
                Case 20
                    .SelectedRow = .Rows(0)
                Case 360
                    .SelectedRow = .Rows(1)
                Case 480
                    .SelectedRow = .Rows(2)
                Case 600
                    .SelectedRow = .Rows(3)
                Case 720
                    .SelectedRow = .Rows(4)
            End Select
        End With
    End Sub 'SetLineSpacing

End Module
