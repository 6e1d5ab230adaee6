' A form that drives text, picture and frame-rate overlays through a native library, and shows
' that library's reported screen size. A button click sets up and shows a single-line text, a
' multi-line text, a picture and the FPS display, in that order. A timer polls the screen size
' into a label. The shared default-instance members let other code reach one Form1 through
' DefInstance, which re-creates the form if it was never made or has been disposed.
Option Strict Off
Option Explicit On
Partial Friend Class Form1
Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		' The constructor only records itself as the default instance when none exists yet. That
		' happens either because DefInstance is building it (the flag is set) or because this is
		' the start-up form. An empty Catch means a failed start-up check just leaves the default
		' unset.
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try 
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	Private Shared m_vb6FormDefInstance As Form1
	Private Shared m_InitializingDefInstance As Boolean
	''' <summary>
	''' The flag is raised around New so the constructor stores the new form as the default.
	''' </summary>
	Public Shared Property DefInstance() As Form1
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New Form1()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As Form1)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region 

	''' <summary>
	''' These are Short to match the Short position parameters of the native calls.
	''' </summary>
	Const g_wTestMenusPosX As Short = 500
	Const g_wTestMenusPosY As Short = 100

	Const g_wMultiLineX As Short = 200
	Const g_wMultiLineY As Short = 200


	''' <summary>
	''' As Declare signatures, String arguments go to the library as ANSI strings and the Boolean
	''' results are ignored by every caller here.
	''' </summary>
	Private Declare Function GPSL_SetTextLineData Lib "gpcomms.dll" (ByVal wTextPosX As Short, ByVal wTextPosY As Short, ByVal pText As String, ByVal dwTextColor As Integer, ByVal bBlackBackground As Boolean, ByVal cSize As Byte, ByVal bTextBold As Boolean, ByVal cFontFamily As Byte) As Boolean
	Private Declare Function GPSL_ShowText Lib "gpcomms.dll" (ByVal bShowIt As Boolean) As Boolean

	Private Declare Function GPML_SetTextMultilineData Lib "gpcomms.dll" (ByVal wPosX As Short, ByVal wPosY As Short, ByVal pText As String, ByVal dwTextColor As Integer, ByVal bBlackBackground As Boolean, ByVal cFontSize As Byte, ByVal bTextBold As Boolean, ByVal wSizeX As Short, ByVal wSizeY As Short, ByVal cFontFamily As Byte) As Boolean
	Private Declare Function GPML_ShowText Lib "gpcomms.dll" (ByVal bShowIt As Boolean) As Boolean


	Private Declare Function GPPIC_LoadNewPicture Lib "gpcomms.dll" (ByVal pPath As String) As Boolean
	Private Declare Function GPPIC_ShowPicturePos Lib "gpcomms.dll" (ByVal bShowIt As Boolean, ByVal wPosX As Short, ByVal wPosY As Short) As Boolean

	Private Declare Function GPSI_GetScreenSize Lib "gpcomms.dll" (ByRef piScreenX As Integer, ByRef piScreenY As Integer) As Boolean
	Private Declare Function GPSI_ShowFPS Lib "gpcomms.dll" (ByVal bShowIt As Boolean) As Boolean

	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Dim strText As String
		Dim iColor As Integer
		Dim byteFontSize As Byte
		Dim byteFontFamily As Byte

		' ToArgb packs alpha, red, green and blue into one Integer, e.g. opaque red is &HFFFF0000.
		iColor = System.Drawing.Color.Red.ToArgb
		strText = "Hello there"
		GPSL_SetTextLineData(g_wTestMenusPosX, g_wTestMenusPosY, strText, iColor, True, 50, True, 0)
		GPSL_ShowText(True)


		' An alpha of 128 out of 255 gives the half-transparent yellow &H80FFFF00.
		iColor = System.Drawing.Color.FromArgb(128, System.Drawing.Color.Yellow).ToArgb
		byteFontSize = 40
		strText = "Hello there - this text is 50% Transparent and in yellow"
		byteFontFamily = 1
		GPML_SetTextMultilineData(g_wMultiLineX, g_wMultiLineY, strText, iColor, False, byteFontSize, True, 300, 400, byteFontFamily)
		GPML_ShowText(True)

		' The picture is expected as test.jpg beside the executable.
		strText = System.Windows.Forms.Application.StartupPath & "\test.jpg"
		GPPIC_LoadNewPicture(strText)
		GPPIC_ShowPicturePos(True, 0, 50)

		GPSI_ShowFPS(True)
	End Sub

	Private Sub tmrScreenSize_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrScreenSize.Tick
		Dim iScreenY As Integer
		Dim iScreenX As Integer

		' Both values start at 0 and the call's result is ignored, so a call that writes nothing
		' shows "N/A".
		GPSI_GetScreenSize(iScreenX, iScreenY)

		lblScreenSize.Text = "Screen Size: "
		' Either dimension being 0 gives "Screen Size: N/A". For example, 1920 and 1080 give
		' "Screen Size: W: 1920, H: 1080".
		If Not iScreenX = 0 And Not iScreenY = 0 Then
			lblScreenSize.Text = lblScreenSize.Text & "W: " & iScreenX
			lblScreenSize.Text = lblScreenSize.Text & ", H: " & iScreenY
			' The timer is re-enabled only on a valid size and is never disabled here.
			tmrScreenSize.Enabled = True
		Else
			lblScreenSize.Text = lblScreenSize.Text & "N/A"
		End If
	End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
