Public Class ProgressForm
    Dim currentValue As Integer = 0
    Dim maxvalue As Integer = 0
    Public Sub New(ByVal whatsLoading As String, ByVal maxval As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.maxvalue = maxval
    End Sub

    ''' <summary>
    ''' Values at or above maxvalue are ignored, so this never shows 100%. Progress is
    ''' newValue/maxvalue*100 rounded by CInt; for example, 1 of 3 gives 33. DoEvents lets the bar
    ''' repaint while a long loop holds the UI thread.
    ''' </summary>
    Public Sub updateValue(ByVal newValue As Integer)
        If newValue < maxvalue Then
            currentValue = newValue
            ProgressBar1.Value = (CInt(currentValue / maxvalue * 100))
            Label1.Text = ProgressBar1.Value.ToString + "%"
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Steps one unit at a time up to maxvalue, so it can reach 100%. For example, 2 of 4 shows
    ''' 50%. With maxvalue 0 it does nothing.
    ''' </summary>
    Public Sub Increment()
        If currentValue + 1 <= maxvalue Then
            currentValue += 1
            ProgressBar1.Value = (CInt(currentValue / maxvalue * 100))
            Label1.Text = ProgressBar1.Value.ToString + "%"
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub
End Class
