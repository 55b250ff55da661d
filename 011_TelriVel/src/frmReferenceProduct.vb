' Shows one reference product, looked up by ID in goTest.ReferenceProducts, as a modal dialog of
' stacked labels. Display resolves the product's further-info link through
' GetReferenceProductLinkFile; a link containing "HTTP:" is handed straight to Execute and the
' form is closed without being shown. Otherwise each non-empty field gets a label placed under the
' previous visible one, the frame, form and Close button are sized from the widest and lowest
' label, and ShowDialog runs. The link kept in the further-info label's Tag is passed to Execute
' when that label is clicked, and the form disposes itself once closed.
Imports VeldaNix
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support

Friend Class frmReferenceProduct
    Inherits System.Windows.Forms.Form
    ''************************************************************************************
	''* Description: Deasl with displaying the selected reference product
	''************************************************************************************
	Const CLASS_NAME As String = "frmReferenceProduct" ' Used for error Handling.
	Private moError As New CError ' Error Object - Handles all errors
	''' <summary>
	''' Cleared at the end of the constructor, once InitializeComponent has finished.
	''' </summary>
	Private mblnIsInitializingForm As Boolean = True ' Flags whether to the form_load is running
	''' <summary>
	''' Set when closing starts and cleared again once the form has closed.
	''' </summary>
	Private mblnIsClosingForm As Boolean ' Flags whether to the form_close is running
    Private mblnIsHidingForm As Boolean  'A temporary hack to hide the form.
    ''' <summary>
    ''' Set by Display before the link lookup, because GetReferenceProductLinkFile reads the product
    ''' through this ID rather than taking it as a parameter.
    ''' </summary>
    Private msReferenceProductID As String

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		mblnIsInitializingForm = False
	End Sub
	
	''************************************************************************************
	''* Description: Displays the id of the Reference Product can perform
	''************************************************************************************
	Public Sub Display(ByRef psReferenceProductID As String)
		' === [Constants, Variables, Arrays, UDTs that are used by this procedure and are unique in the entire project] ================
		Const PROCEDURE_NAME As String = "Display"
		' === End of variable declarations ================================================================================================
		' Set Error Handler
		On Error GoTo ProcError
		' Initializing startup values
		Dim lMaxWidth As Integer ' Max width used to change the size of the form
		' Tracks the last label made visible; each following label is placed under it, and its
		' bottom decides the frame height.
		Dim ctlLast As System.Windows.Forms.Label
		msReferenceProductID = psReferenceProductID
		lblReferenceProduct.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Dim loReferenceProduct As CReferenceProduct = goTest.ReferenceProducts.Item(msReferenceProductID)
		lblReferenceProduct.Text = loReferenceProduct.ReferenceProduct
		lblReferenceProduct.Font = VB6.FontChangeBold(lblReferenceProduct.Font, True)
		' Starts the running right edge at the title label; each label shown later can only widen
		' it. For example Left 8 and Width 200 give 208.
		lMaxWidth = lblReferenceProduct.Width + lblReferenceProduct.Left
		ctlLast = lblReferenceProduct
		Dim sReferenceProductLink As String = GetReferenceProductLinkFile
		If InStr(1, UCase(sReferenceProductLink), "HTTP:") > 0 Then
			Dim lWindowHandle As Integer
            lWindowHandle = Me.Handle.ToInt32
            Call Execute(lWindowHandle, sReferenceProductLink)
			Me.Close()
			Exit Sub
		Else
			' An empty result covers both a product with no link and a type-1 link whose file was
			' not found.
			If sReferenceProductLink = vbNullString Then
				lblPublisher.Visible = False
			Else
				If loReferenceProduct.FurtherInfoDescription = vbNullString Then
					' The default text is written into the product object's property, not only
					' into the label.
					loReferenceProduct.FurtherInfoDescription = "Click here for more details."
				End If
				lblFurtherInfoDescription.Text = loReferenceProduct.FurtherInfoDescription
				' The Tag carries the link for lblFurtherInfoDescription_Click; the tooltip shows
				' the same value.
				lblFurtherInfoDescription.Tag = sReferenceProductLink
				lblFurtherInfoDescription.Font = VB6.FontChangeUnderline(lblFurtherInfoDescription.Font, True)
                lblFurtherInfoDescription.ForeColor = System.Drawing.Color.Blue
                ToolTip1.SetToolTip(lblFurtherInfoDescription, CStr(lblFurtherInfoDescription.Tag))
				' The gap is 200 + 200/4 = 250 twips below the bottom of ctlLast. At 96 DPI (15
				' twips per pixel) a ctlLast at Top 10 with Height 20 gives 150 + 300 + 250 = 700
				' twips, about 47 pixels. Every later label repeats this step, and hidden labels
				' never become ctlLast, so they leave no gap.
				lblFurtherInfoDescription.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(ctlLast.Top) + VB6.PixelsToTwipsY(ctlLast.Height) + 200 + (200 / 4))
				' Each label takes the Left of the label above it, so the whole column shares the
				' title's left edge.
				lblFurtherInfoDescription.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(ctlLast.Left))
				lblFurtherInfoDescription.TextAlign = System.Drawing.ContentAlignment.TopCenter
				lblFurtherInfoDescription.Visible = True
				If lblFurtherInfoDescription.Width + lblFurtherInfoDescription.Left > lMaxWidth Then
					lMaxWidth = lblFurtherInfoDescription.Width + lblFurtherInfoDescription.Left
				End If
				ctlLast = lblFurtherInfoDescription
			End If
		End If
		If loReferenceProduct.Publisher = vbNullString Then
			lblPublisher.Visible = False
		Else
			lblPublisher.Text = "Publisher: " & loReferenceProduct.Publisher
			lblPublisher.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(ctlLast.Top) + VB6.PixelsToTwipsY(ctlLast.Height) + 200 + (200 / 4))
			lblPublisher.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(ctlLast.Left))
			lblPublisher.TextAlign = System.Drawing.ContentAlignment.TopCenter
			lblPublisher.Visible = True
			If lblPublisher.Width + lblPublisher.Left > lMaxWidth Then
				lMaxWidth = lblPublisher.Width + lblPublisher.Left
			End If
			ctlLast = lblPublisher
		End If
		If loReferenceProduct.CopyrightYear = vbNullString Then
			lblCopyRightYear.Visible = False
		Else
			lblCopyRightYear.Text = "Copyright Year: " & loReferenceProduct.CopyrightYear
			lblCopyRightYear.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(ctlLast.Top) + VB6.PixelsToTwipsY(ctlLast.Height) + 200 + (200 / 4))
			lblCopyRightYear.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(ctlLast.Left))
			lblCopyRightYear.TextAlign = System.Drawing.ContentAlignment.TopCenter
			lblCopyRightYear.Visible = True
			If lblCopyRightYear.Width + lblCopyRightYear.Left > lMaxWidth Then
				lMaxWidth = lblCopyRightYear.Width + lblCopyRightYear.Left
			End If
			ctlLast = lblCopyRightYear
		End If
		If loReferenceProduct.Description = vbNullString Then
			lblDescription.Visible = False
		Else
			lblDescription.Text = "Description: " & loReferenceProduct.Description
			lblDescription.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(ctlLast.Top) + VB6.PixelsToTwipsY(ctlLast.Height) + 200 + (200 / 4))
			lblDescription.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(ctlLast.Left))
			lblDescription.TextAlign = System.Drawing.ContentAlignment.TopCenter
			lblDescription.Visible = True
			If lblDescription.Width + lblDescription.Left > lMaxWidth Then
				lMaxWidth = lblDescription.Width + lblDescription.Left
			End If
			ctlLast = lblDescription
		End If
		If loReferenceProduct.ISBN = vbNullString Then
			lblISBN.Visible = False
		Else
			lblISBN.Text = " ISBN: " & loReferenceProduct.ISBN
			lblISBN.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(ctlLast.Top) + VB6.PixelsToTwipsY(ctlLast.Height) + 200 + (200 / 4))
			lblISBN.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(ctlLast.Left))
			lblISBN.TextAlign = System.Drawing.ContentAlignment.TopCenter
			lblISBN.Visible = True
			If lblISBN.Width + lblISBN.Left > lMaxWidth Then
				lMaxWidth = lblISBN.Width + lblISBN.Left
			End If
			ctlLast = lblISBN
		End If
		' Cost uses zero, not an empty string, as its unset value, so a product whose cost is 0
		' shows no cost line.
		If loReferenceProduct.Cost = 0 Then
			lblCost.Visible = False
		Else
			' Cost becomes text by plain concatenation, so its number format follows the current
			' culture.
			lblCost.Text = "Cost: " & loReferenceProduct.Cost
			lblCost.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(ctlLast.Top) + VB6.PixelsToTwipsY(ctlLast.Height) + 200 + (200 / 4))
			lblCost.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(ctlLast.Left))
			lblCost.TextAlign = System.Drawing.ContentAlignment.TopCenter
			lblCost.Visible = True
			If lblCost.Width + lblCost.Left > lMaxWidth Then
				lMaxWidth = lblCost.Width + lblCost.Left
			End If
			ctlLast = lblCost
		End If
		loReferenceProduct = Nothing
		' The frame ends 100 twips (200/2) under the last visible label, which is the title itself
		' when every other field is empty.
		fraRefProductInfo.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(ctlLast.Top) + VB6.PixelsToTwipsY(ctlLast.Height) + 200 / 2)
		If lMaxWidth > 0 Then
			' These widths are in pixels with no twip conversion: an lMaxWidth of 208 makes the
			' frame 232 and the form 256. Without the guard a non-positive sum would leave the
			' designer widths in place.
			fraRefProductInfo.Width = lMaxWidth + 24
			Me.Width = lMaxWidth + 48
		End If
		btnClose.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(fraRefProductInfo.Height) + 300)
		' Centres the button: half the form width minus half the button width, both taken in
		' twips.
		btnClose.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) / 2 - VB6.PixelsToTwipsX(btnClose.Width) / 2)
		' The form height depends on the button's final position, so it must be set after the
		' button is placed: the button's bottom plus 700 twips.
		Me.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(btnClose.Top) + VB6.PixelsToTwipsY(btnClose.Height) + 700)
		' Modal, so Display returns only after the dialog has been closed.
		Me.ShowDialog()
		Exit Sub
ProcError: 
		' Errors are not shown here; depending on the error object's check they are re-raised as
		' they are or raised again with this class and procedure name, so they reach the caller.
		With moError
			If moError(Err) Then
				.ReRaiseErr(Err)
			Else
				.RaiseError(Err, CLASS_NAME, PROCEDURE_NAME)
			End If
		End With
	End Sub
	
	Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
		' === [Constants, Variables, Arrays, UDTs that are used by this procedure and are unique in the entire project] ================
		Const PROCEDURE_NAME As String = "btnClose_Click"
		' === End of variable declarations ================================================================================================
		' Set Error Handler
		On Error GoTo ProcError
		' Initializing startup values
		' Unload the form
		Me.Close()
        Exit Sub
ProcError:
		' An event handler has no caller of its own, so errors go to the error object's display
		' methods instead of being raised again.
		With moError
			If moError(Err) Then
				.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, PROCEDURE_NAME, MsgBoxStyle.Information)
			End If
		End With
	End Sub
	
	Private Sub lblFurtherInfoDescription_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblFurtherInfoDescription.Click
		' === [Constants, Variables, Arrays, UDTs that are used by this procedure and are unique in the entire project] ================
		Const PROCEDURE_NAME As String = "lblFurtherInfoDescription_Click"
		' === End of variable declarations ================================================================================================
		' Set Error Handler
		On Error GoTo ProcError
		' Initializing startup values
		Dim sFurtherInfoLink As String
		' An unset Tag compares equal to the empty string in VB, so a click does nothing until
		' Display has stored a link.
		If lblFurtherInfoDescription.Tag = vbNullString Then
			Exit Sub
		Else
			sFurtherInfoLink = lblFurtherInfoDescription.Tag
			' The same call Display makes for "HTTP:" links, with this form's window handle as the
			' first argument.
			Call Execute(Me.Handle.ToInt32, sFurtherInfoLink)
		End If
		Exit Sub
ProcError: 
		With moError
			If moError(Err) Then
				.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, PROCEDURE_NAME, MsgBoxStyle.Information)
			End If
		End With
	End Sub
	
	Private Function GetReferenceProductLinkFile() As String
		' === [Constants, Variables, Arrays, UDTs that are used by this procedure and are unique in the entire project] ================
		Const PROCEDURE_NAME As String = "GetReferenceProductLinkFile"
		' === End of variable declarations ================================================================================================
		' Set Error Handler
		On Error GoTo ProcError
		Dim sGraphicsFile As String
		' Looked up again through msReferenceProductID, so Display must set that field before
		' calling this function.
		Dim loReferenceProduct As CReferenceProduct = goTest.ReferenceProducts.Item(msReferenceProductID)
        If loReferenceProduct.FurtherInfoLink = vbNullString Then
            GetReferenceProductLinkFile = vbNullString
        Else
            ' 0 mean no file, 1 means external link file.
            ' 2 means a product graphics file
            ' 3 means internal CD link
            If loReferenceProduct.ReferenceType = 1 Then
                sGraphicsFile = (goTest.GraphicsLocation)
                sGraphicsFile = ReplaceCharacter(sGraphicsFile, "/", "\")
                Call AddFrontSlash(sGraphicsFile)
                Call AddEndSlash(sGraphicsFile)
                ' The parts are joined with no separator added here: application folder, "\Tests",
                ' the normalised graphics location, then the link name. The file must exist, or
                ' the result is empty, which Display treats as having no link.
                If FileExists(My.Application.Info.DirectoryPath & "\Tests" & sGraphicsFile & loReferenceProduct.FurtherInfoLink) = True Then
                    GetReferenceProductLinkFile = (My.Application.Info.DirectoryPath & "\Tests" & sGraphicsFile & loReferenceProduct.FurtherInfoLink)
                Else
                    GetReferenceProductLinkFile = vbNullString
                End If
            Else
                GetReferenceProductLinkFile = (loReferenceProduct.FurtherInfoLink)
            End If
        End If
        loReferenceProduct = Nothing
        Exit Function
ProcError:
		With moError
			If moError(Err) Then
				.ReRaiseErr(Err)
			Else
				.RaiseError(Err, CLASS_NAME, PROCEDURE_NAME)
			End If
		End With
    End Function

    Private Sub frmReferenceProduct_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The form has been closed.
        mblnIsClosingForm = False
        ' Forms shown with ShowDialog are not disposed when closed, so the form releases itself
        ' here; it cannot be shown again afterwards.
        Me.Dispose()
    End Sub

    Private Sub frmReferenceProduct_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        mblnIsClosingForm = True
    End Sub
End Class
