Option Strict Off
Option Explicit On

Imports LMNet_Engine
Imports LMNet_DataAccess

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmQuestionRevised
	Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
	
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	
	Public WithEvents picPrivateLabel As System.Windows.Forms.PictureBox
	
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			' The container is disposed only on the explicit Dispose path. During finalization
			' Disposing is False, and other managed objects may already have been collected.
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			' Runs in Finally so the base Form still releases its handle and child controls even
			' when disposing the components container throws.
			MyBase.Dispose(Disposing)
		End Try
	End Sub
#End Region

	Friend WithEvents panelBottom As System.Windows.Forms.Panel
    Friend WithEvents MsHotAreaCtrl1 As AxMsHotArea.AxMsHotAreaCtl
    Friend WithEvents MsHotAreaCtrl2 As AxMsHotArea.AxMsHotAreaCtl
    Friend WithEvents MsLiveScreenCtrl1 As AxMsLiveScreen.AxMsLiveScreenControl
    Friend WithEvents MsConsoleCtrl2 As AxMsConsole.AxMsConsoleControl
    Friend WithEvents MsConsoleCtrl1 As AxMsConsole.AxMsConsoleControl
    Friend WithEvents MsLiveScreenCtrl2 As AxMsLiveScreen.AxMsLiveScreenControl

    '././ The Constant CLASS_NAME holds this Form's name

    '././ This block of Private Constants are examples of
    '././ Private Constants which might be helpful to the
    '././ developer who is unfamiliar with this Form.

    Private Const QUESTION_ICON_HEIGHT As Short = 470
    Private Const QUESTION_ICON_WIDTH As Short = 450
    Private Const CTRL_NDX_USER_ANSWER As Short = 1
    ''' <summary>
    ''' Each interactive ActiveX control is declared twice, with suffixes 1 and 2. These are the
    ''' same two values as CTRL_NDX_USER_ANSWER and this constant.
    ''' </summary>
    Private Const CTRL_NDX_CORRECT_ANSWER As Short = 2
    Private Const AUTHORING_HOTSPOT_TOP_OFFSET As Short = 5
    Private Const AUTHORING_HOTSPOT_LEFT_OFFSET As Short = 6
    ''' <summary>
    ''' Short constants must stay within -32768 to 32767. Widening any of these values past that
    ''' range needs a wider type.
    ''' </summary>
    Private Const MAX_LABEL_WIDTH_TO_USE As Short = 14000
    ''' <summary>
    ''' Twelve reference labels are declared. This bound falls out of step if a label is added or
    ''' removed without changing it.
    ''' </summary>
    Private Const MAX_REFERENCE_LBL_NDX As Short = 12
    ''' <summary>
    ''' Ten option buttons, ten check boxes and ten enhanced answer labels are declared, matching
    ''' this bound and the next two.
    ''' </summary>
    Private Const MAX_ANSWER_OPT_BUTTON_NDX As Short = 10
    Private Const MAX_ANSWER_CHKBOX_NDX As Short = 10
    Private Const MAX_ANSWER_ENHANCED_LABEL_NDX As Short = 10
    Private Const ANSWER_ENHANCED_LABEL_INITIAL_HEIGHT As Short = 255
    Private Const ANSWER_ENHANCED_LABEL_INITIAL_WIDTH As Short = 1815

    ''' <summary>
    ''' These two tag values must stay distinct, or a Tag comparison cannot tell the two states
    ''' apart.
    ''' </summary>
    Private Const LABEL_IS_VISIBLE_TAG_VALUE As String = "VISIBLE"
    Private Const LABEL_IS_NOT_VISIBLE_TAG_VALUE As String = ""

    Private moError As CError '/// error handeling object
    ''' <summary>
    ''' Boolean fields start False, so every state flag here begins cleared until code sets it.
    ''' </summary>
    Private mblnIsInitializingForm As Boolean '/// if TRUE, then the form is initializing
    Private mblnIsClosingForm As Boolean '/// if TRUE, then the form is closing
    Private mblnIsHidingForm As Boolean '/// if TRUE, hiding the Form
    Private mblnIsBannerLoaded As Boolean '/// if TRUE, the form's banner has been loaded
    Private mblnIsNewlyCreatedForm As Boolean
    Private mblnCloseInvokedFromCode As Boolean

	Private msQuestionID As String
	Private miQuestionType As Short
	''' <summary>
	''' This array and mvReferenceArray are Nothing until allocated, so reading either one before a
	''' ReDim or assignment throws NullReferenceException.
	''' </summary>
	Private mvAnswerArray() As String
	Private mbGraphicsMode As Boolean
	Private mvReferenceArray(,) As String
	Private msCaseStudyID As String
    Private mlControlWidth As Integer
    Private miGotFocusQuestionType As Short
    Private miGenAdaptiveQuestionNumOrder As Short

    ''' <summary>
    ''' Point is a structure, so this holds (0, 0) until assigned and is never Nothing.
    ''' </summary>
    Private mobjPanelResetPoint As Point

End Class
