''' <summary>
''' Restores a form's bounds from the application settings file when constructed and writes them
''' back when Save is called, using a section named after the form.
''' </summary>
Public Class FormSizeSaver
	Private mIni As New Ini(gProduct.FileApplicationINI)
	Private mFrm As Form
	Private mDefaultLocation As Point
	Private mDefaultSize As Size
	''' <summary>
	''' When this value is anything other than 1, it is appended to each key name; for example, 2
	''' gives Width2 and Left2, so one form can keep separate layouts.
	''' </summary>
	Private miConfiguration As Integer = 1
   
    Public Sub New(ByVal frm As Form, ByVal DefaultLocation As System.Drawing.Point, ByVal DefaultSize As System.Drawing.Size, Optional ByVal iConfiguration As Integer = 1)
        mFrm = frm
        ' The section is the form's Name, so forms that share a Name also share their stored
        ' bounds.
        mIni.Section = frm.Name
        mDefaultLocation = DefaultLocation
        mDefaultSize = DefaultSize
        miConfiguration = iConfiguration
        Load()
        ' Load only clears a minimized state when AdjustScreenSizes is on; otherwise a minimized
        ' form is maximized here.
        If frm.WindowState = FormWindowState.Minimized Then
            frm.WindowState = FormWindowState.Maximized
        End If
        frm.BringToFront()
    End Sub
    
    ''' <summary>
    ''' The form's own bounds serve as the defaults.
    ''' </summary>
    Public Sub New(ByVal frm As Form, Optional ByVal iConfiguration As Integer = 1)
        Me.New(frm, frm.Location, frm.Size, iConfiguration)
    End Sub

    Private Sub Load()
    	Dim iValue As Integer
    	
    	' With AdjustScreenSizes off, nothing is read and the form keeps its designer bounds.
    	If Not gOptions.AdjustScreenSizes Then Exit Sub
		If mFrm.WindowState = FormWindowState.Minimized Then
			mFrm.WindowState = FormWindowState.Normal
		End If
    	
    	With mIni
    		.Key = "Width"
    		If Me.miConfiguration <> 1 Then .Key &= miConfiguration.ToString
    		.GetValue(iValue, mDefaultSize.Width)
    		' A width of 0, whether stored or given as the default, stops the restore, leaving
    		' left, top and height untouched.
    		If iValue = 0 Then Exit Sub
    		mFrm.Width = iValue
    		.Key = "Left"
    		If Me.miConfiguration <> 1 Then .Key &= miConfiguration.ToString
    		' The form property is passed ByRef, so the value read is written back to the property
    		' when the call returns.
    		.GetValue(mFrm.Left, mDefaultLocation.X)
    		.Key = "Top"
    		If Me.miConfiguration <> 1 Then .Key &= miConfiguration.ToString
    		.GetValue(mFrm.Top, mDefaultLocation.Y)
    		.Key = "Height"
    		If Me.miConfiguration <> 1 Then .Key &= miConfiguration.ToString
    		.GetValue(mFrm.Height, mDefaultSize.Height)
    	End With    	
    End Sub
    
    Public Sub Save()
    	Try
    		' Minimized or zero-sized bounds are never stored, so a later restore can't produce
    		' them.
    		If mFrm.WindowState = FormWindowState.Minimized Then
    			Exit Sub
    		Else
    			If mFrm.Width = 0 Then Exit Sub
        		If mFrm.Height = 0 Then Exit Sub            
	    	End If

    		With mIni
	    		.Key = "Left"
	    		If Me.miConfiguration <> 1 Then .Key &= miConfiguration.ToString
    			.SetValue(mFrm.Left)
	    		.Key = "Top"
    			If Me.miConfiguration <> 1 Then .Key &= miConfiguration.ToString
	    		.SetValue(mFrm.Top)
	    		.Key = "Height"
	    		If Me.miConfiguration <> 1 Then .Key &= miConfiguration.ToString
    			.SetValue(mFrm.Height)
	    		.Key = "Width"
	    		If Me.miConfiguration <> 1 Then .Key &= miConfiguration.ToString
    			.SetValue(mFrm.Width)
    		End With
    	Catch ex As Exception
    		gLogger.WriteException(ex, "FormSizeSaver", "Save")
    	End Try
    End Sub
End Class
