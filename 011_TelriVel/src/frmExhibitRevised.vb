' Shows the exhibits of the current case study as tabs, with the selected exhibit's picture inside
' a bordered panel. Load takes the case study ID from frmQuestionRevised, and BuildTabs fills the
' tab strip with exhibit captions. A tab click looks the exhibit up by its caption and loads its
' graphic file into picInPanel. The Layout handler and SetupPicPortals resize the navigation
' frame, tab strip and panel from the form size in twips (1440 per inch), unless a flag marks the
' form as initializing, closing or hiding.
Option Strict Off
Option Explicit On
Friend Class frmExhibitRevised
	Inherits System.Windows.Forms.Form

	Private Const CLASS_NAME As String = "frmExhibitRevised"

	''' <summary>
	''' Each error handler asks this object whether Err is an application error and shows it through
	''' the matching display call with the class and procedure name.
	''' </summary>
	Private moError As CError

	Private mobjExhibits As VeldaNix.CExhibits
	Private mobjExhibit As VeldaNix.CExhibit
	''' <summary>
	''' These flags make the Layout handler and the tab click handler skip or simplify their work
	''' while the form is being built, shown for the first time, closed or hidden.
	''' </summary>
	Private mblnIsInitializingForm As Boolean
	Private mblnIsClosingForm As Boolean
	Private mblnIsHidingForm As Boolean
	Private mblnIsFirstTimeShowingForm As Boolean
	''' <summary>
	''' One-based index of the tab whose exhibit is shown; it defaults to 1 and follows the selected
	''' tab after the first showing.
	''' </summary>
	Private mintTopTab As Short
	''' <summary>
	''' Set by BuildTabs to the number of tabs added, which is the index of the last tab.
	''' </summary>
	Private mintLastTab As Short
	Private mstrCaseStudyID As String


	''' <summary>
	''' The initializing flag stays True across InitializeComponent, so Layout events raised while
	''' the designer sets sizes exit before touching unbuilt controls.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()

		moError = New CError

		'initializing flag
		mblnIsInitializingForm = True

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'reset flags
		mblnIsInitializingForm = False

		' Shown as an MDI child of frmMain, so the main form is shown as well.
		MdiParent = frmMain
		frmMain.Show()

		' if a top tab isn't defined by the calling form
		' then set the initializing tab number to the default
		mintTopTab = 1

	End Sub

	Public Property TopTab() As Short
		Get
			TopTab = mintTopTab
		End Get
		Set(ByVal Value As Short)
			mintTopTab = Value
		End Set
	End Property

	Public ReadOnly Property LastTab() As Short
		Get
			LastTab = mintLastTab
		End Get
	End Property

	Public ReadOnly Property CaseStudyID() As String
		Get
			CaseStudyID = mstrCaseStudyID
		End Get
	End Property

	''' <summary>
	''' Loads the case study named by mstrCaseStudyID from goTest and adds one tab per exhibit,
	''' keyed and captioned by the exhibit caption, before it places and styles the picture panel.
	''' </summary>
	Private Sub BuildTabs()
		On Error GoTo ErrHn
		Dim lintIndex As Short
		Dim lobjCaseStudy As VeldaNix.CCaseStudy
		Dim lobjExhibit As VeldaNix.CExhibit

		lobjCaseStudy = goTest.CaseStudys(mstrCaseStudyID)
		Me.Text = "Exhibits for Case Study: " & lobjCaseStudy.CaseStudyID

		mobjExhibits = lobjCaseStudy.Exhibits

		With tabstripExhibit
			.Tabs.Clear()
			lintIndex = 0

			' Tab indexes count from 1, so after the loop lintIndex and mintLastTab equal the
			' number of exhibits.
			For	Each lobjExhibit In mobjExhibits
				lintIndex = lintIndex + 1
				.Tabs.Add(, lobjExhibit.Caption, lobjExhibit.Caption)
				mintLastTab = lintIndex
			Next 

			' load the tab form
			.Visible = True
			.TabIndex = mintTopTab
		End With

		' Only X and Y are applied because of the BoundsSpecified flags, so the zero width and
		' height are ignored; with the tab strip at a left of 120 twips, the panel sits at 360
		' twips across and 960 twips down.
		panelExhibit.SetBounds((Compatibility.VB6.TwipsToPixelsX(Compatibility.VB6.PixelsToTwipsX(CInt(tabstripExhibit.Left)) + 240)), (Compatibility.VB6.TwipsToPixelsY(960)), 0, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y)
		panelExhibit.Visible = True
		panelExhibit.BringToFront()
		picInPanel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		panelExhibit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		picInPanel.BorderStyle = System.Windows.Forms.BorderStyle.None

		' select the first tab
		tabstripExhibit.Tabs(1).Selected = True

		lobjCaseStudy = Nothing
		lobjExhibit = Nothing
		Exit Sub

' Errors are reported, not rethrown, so Load carries on after a failed build.
ErrHn:
		With moError
			If .IsApplicationError(Err) Then
				.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, "BuildTabs", MsgBoxStyle.Information)
			End If
		End With
	End Sub

	''' <summary>
	''' Drops the exhibit references and disposes the form once it has closed.
	''' </summary>
	Private Sub frmExhibitRevised_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		On Error GoTo ErrHn

		mblnIsClosingForm = False
		mobjExhibit = Nothing
		mobjExhibits = Nothing
		Me.Dispose()
		Exit Sub

ErrHn:
		With moError
			If .IsApplicationError(Err) Then
				.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, "frmExhibitRevised_FormClosed", MsgBoxStyle.Information)
			End If
		End With
	End Sub

	Private Sub frmExhibitRevised_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		' this event is used to set the Closing flag so the form layout event
		' does not incorrectly force updates to the form on close.
		'   further, using this event (which can be canceled) insures this happens
		With Me
			mblnIsClosingForm = True
		End With
	End Sub

	Private Sub frmExhibitRevised_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
		On Error GoTo ErrHn
		'   there is a form dimension problem if the control is being
		'   initialized or hidden.
		With Me
			If mblnIsInitializingForm Or mblnIsClosingForm Or mblnIsHidingForm Then Exit Sub

			' Example: for a form 6000 twips high, the navigation frame's top goes to 4560 twips,
			' 1440 above the bottom edge.
			If (Compatibility.VB6.PixelsToTwipsY(CInt(.Height)) - 1440) > 0 Then
				fraCaseNav.Top = Compatibility.VB6.TwipsToPixelsY(Compatibility.VB6.PixelsToTwipsY(CInt(.Height)) - 1440)
			End If

			' The frame and the tab strip get the same width: for a form 9000 twips wide, both
			' become 8355 twips.
			If (Compatibility.VB6.PixelsToTwipsX(CInt(.Width)) - 645) > 0 Then
				.fraCaseNav.Width = Compatibility.VB6.TwipsToPixelsX(Compatibility.VB6.PixelsToTwipsX(CInt(.Width)) - 645)
				tabstripExhibit.Width = Compatibility.VB6.TwipsToPixelsX(Compatibility.VB6.PixelsToTwipsX(CInt(.Width)) - 645)
			End If

			' The tab strip fills the height left above the frame: 6000 - 840 - a 900-twip frame
			' gives 4260 twips.
			If (Compatibility.VB6.PixelsToTwipsY(Me.Height) - 840 - Compatibility.VB6.PixelsToTwipsY(Me.fraCaseNav.Height)) > 0 Then
				tabstripExhibit.Height = Compatibility.VB6.TwipsToPixelsY(Compatibility.VB6.PixelsToTwipsY(Me.Height) - 840 - Compatibility.VB6.PixelsToTwipsY(Me.fraCaseNav.Height))
			End If
		End With

		' refresh the pic portal
		SetupPicPortals()
		Exit Sub

ErrHn:
		With moError
			If .IsApplicationError(Err) Then
				.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, "frmExhibitRevised_Layout", MsgBoxStyle.Information)
			End If
		End With
	End Sub

	Private Sub frmExhibitRevised_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo ErrHn

		' set the flag
		mblnIsFirstTimeShowingForm = True

		' The case study ID must be read here before BuildTabs, which looks it up.
		mstrCaseStudyID = frmQuestionRevised.CaseStudyID
		BuildTabs()

		' set the flag
		mblnIsFirstTimeShowingForm = False

		Exit Sub

ErrHn:
		With moError
			If .IsApplicationError(Err) Then
				.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, "frmExhibitRevised_Load", MsgBoxStyle.Information)
			End If
		End With
	End Sub

	Private Sub btnQuestion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnQuestion.Click
		On Error GoTo ErrHn

		frmQuestionRevised.Activate()

		Exit Sub
ErrHn:
		With moError
			If .IsApplicationError(Err) Then
				.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, "btnQuestion_Click", MsgBoxStyle.Information)
			End If
		End With
	End Sub


	''' <summary>
	''' Closes this form, then brings the case study form forward.
	''' </summary>
	Private Sub btnCaseStudy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCaseStudy.Click
		On Error GoTo ErrHn

		Me.Close()
		frmCaseStudy.Show()
		frmCaseStudy.Activate()

		Exit Sub
ErrHn:
		With moError
			If .IsApplicationError(Err) Then
				.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, "btnCaseStudy_Click", MsgBoxStyle.Information)
			End If
		End With
	End Sub


	''' <summary>
	''' Finds the exhibit for the selected tab and loads its graphic from the Tests folder under the
	''' application directory.
	''' </summary>
	Private Sub tabstripExhibit_ClickEvent(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles tabstripExhibit.ClickEvent
		On Error GoTo ErrHn

		Dim llngHandle As Integer
		Dim lstrGraphic As String
		Dim lstrGraphicsLocation As String
		Dim lstrExhibit As String

		' Layout is suspended while the image changes and resumed at the end, which lets the
		' pending layout run once.
		Me.SuspendLayout()

		With tabstripExhibit
			' During the first showing the first tab is always used, whatever SelectedItem
			' reports.
			If mblnIsFirstTimeShowingForm Then
				mintTopTab = 1
			Else
				mintTopTab = (.SelectedItem).Index
			End If
			lstrExhibit = .Tabs.Item(mintTopTab).Caption

			' Exhibits are looked up by caption, the same key BuildTabs used for each tab.
			mobjExhibit = mobjExhibits(lstrExhibit)
			lstrGraphic = mobjExhibit.GraphicFileName

			' Forward slashes in the configured location become backslashes before it is framed by
			' separators and joined to the file name.
			lstrGraphicsLocation = ReplaceCharacter(goTest.GraphicsLocation, "/", "\")

			'now set up all of the support paths
			AddEndSlash(lstrGraphicsLocation)
			AddFrontSlash(lstrGraphicsLocation)
			lstrGraphicsLocation = My.Application.Info.DirectoryPath & "\Tests" & lstrGraphicsLocation

			picInPanel.Image = GetPicture(lstrGraphicsLocation & lstrGraphic)
		End With

		Call SetupPicPortals()

		Me.ResumeLayout()

		Exit Sub
ErrHn:
		With moError
			If .IsApplicationError(Err) Then
				.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, "tabstripExhibit_Click", MsgBoxStyle.Information)
			End If
		End With
		' Resumed after the message, since the Layout handler it runs clears Err.
		Me.ResumeLayout()
	End Sub

	''' <summary>
	''' Sizes the picture panel from the form size; a dimension is left unchanged when the result
	''' would not be positive.
	''' </summary>
	Private Sub SetupPicPortals()
		On Error GoTo ErrHn

		With panelExhibit
			' Example: a form 9000 twips wide and 6000 high gives a panel 7800 by 3200 twips.
			If (Compatibility.VB6.PixelsToTwipsX(CInt(Me.Width)) - 1200) > 0 Then
				.Width = Compatibility.VB6.TwipsToPixelsX(Compatibility.VB6.PixelsToTwipsX(CInt(Me.Width)) - 1200)
			End If
			If (Compatibility.VB6.PixelsToTwipsY(CInt(Me.Height)) - 2800) > 0 Then
				.Height = Compatibility.VB6.TwipsToPixelsY(Compatibility.VB6.PixelsToTwipsY(CInt(Me.Height)) - 2800)
			End If
		End With

		Exit Sub

ErrHn:
		With moError
			If .IsApplicationError(Err) Then
				.DisplayApplicationMessage(Err.Number, 1, 0, Err.Description)
			Else
				.DisplayErrMessage(Err, CLASS_NAME, "SetupPicPortals", MsgBoxStyle.Information)
			End If
		End With
	End Sub

End Class
