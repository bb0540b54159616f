Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each control is declared WithEvents so methods can bind to it with Handles. Assigning a
    ''' different instance to one of these fields moves those handlers to the new control, and
    ''' setting it to Nothing detaches them.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label

    Friend WithEvents Label3 As System.Windows.Forms.Label

    Friend WithEvents Label4 As System.Windows.Forms.Label

    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label

    ''' <summary>
    ''' From here on, type names are unqualified, so they resolve only through a project or file
    ''' import of System.Windows.Forms. Removing that import breaks these declarations.
    ''' </summary>
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents Label17 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents Label16 As Label
    ''' <summary>
    ''' RadioButton1 and RadioButton2 uncheck each other automatically only when they share the same
    ''' parent container, such as Panel1, Panel2 or the form.
    ''' </summary>
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents Label24 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label30 As Label
    ''' <summary>
    ''' Label2 sits here, away from Label1, so it also depends on the System.Windows.Forms import;
    ''' writing System.Windows.Forms.Label instead would let it build without that import.
    ''' </summary>
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents Label34 As Label
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents CheckBox4 As CheckBox
    Friend WithEvents CheckBox5 As CheckBox
    Friend WithEvents CheckBox6 As CheckBox
    Friend WithEvents Label35 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents CheckBox7 As CheckBox
    Friend WithEvents CheckBox8 As CheckBox
    Friend WithEvents CheckBox9 As CheckBox
    Friend WithEvents CheckBox10 As CheckBox
    Friend WithEvents CheckBox11 As CheckBox
    Friend WithEvents CheckBox12 As CheckBox
    Friend WithEvents Label37 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents CheckBox13 As CheckBox
    Friend WithEvents CheckBox14 As CheckBox
    Friend WithEvents CheckBox15 As CheckBox
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Label32 As Label
    ''' <summary>
    ''' Timer is unqualified. Importing System.Threading alongside System.Windows.Forms makes the
    ''' name ambiguous and stops the build.
    ''' </summary>
    Friend WithEvents Timer1 As Timer
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents SettingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SimlightInterfaceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SimboxInterfaceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SimboxLCDInterfaceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label33 As Label
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel

    ''' <summary>
    ''' Form fields start at their type defaults, so these Strings are Nothing until assigned, and
    ''' calling a String method on one before then throws NullReferenceException.
    ''' </summary>
    Private COMSELE As String
    Private RACE07DIR As String
    Private GTR2DIR As String
    Private RPMSAVE As String
    Private SIMBOXON As String
    Private returndata As String
    Private DUMMY As String
    ''' <summary>
    ''' msg, title and style hold the Prompt, Title and Buttons arguments of MsgBox, and response
    ''' has the MsgBoxResult type that MsgBox returns.
    ''' </summary>
    Private msg As String
    Private title As String
    Private style As MsgBoxStyle
    Private response As MsgBoxResult
    ''' <summary>
    ''' Booleans here start False and the Integer fields below start 0, so a flag or counter read
    ''' before any code sets it yields those values.
    ''' </summary>
    Private comerror As Boolean
    Private connect As Boolean
    Private disconnect As Boolean
    Private CONNECTED As Boolean
    Private Time6 As Boolean
    Private setonce As Boolean
    Private led1on As Boolean
    Private led2on As Boolean
    Private led3on As Boolean
    Private led4on As Boolean
    Private Counton As Boolean
    Private Count As Integer
    Private count2 As Integer
    Private TIMERCOUNT As Integer
    Private Timecom As Integer
    Private nextpos As Integer
    Private endpos As Integer
    Private Port As Integer
    Private Quantitat As Integer
    Private discontimer As Integer
    Private Scaleadju As Integer
    Private SpeScaleadju As Integer
    Private Maxrpmset As Integer
    Private LIGHTS As Integer
    Private PIT As Integer
    Private PITSLIM As Integer
    Private ign As Integer
    Private nyttvarav As Integer
    Private nyttvaravold As Integer
    Private lapcount As String
    ''' <summary>
    ''' RPM and the other Single fields keep about seven significant digits, while fact and the two
    ''' gauge calibrations are Double, so an expression mixing them is computed in Double.
    ''' </summary>
    Private RPM As Single
    Private MAXRPM As Single
    Private SPEED As Single
    Private SPEEDKmh As Single
    Private WATEMP As Single
    Private OLTEMP As Single
    Private literleft As Single
    Private literleftold As Single
    Private literavg As Single
    Private literavglap As Single
    Private fact As Double
    Private rpmGaugeCal As Double
    Private SpeGaugeCal As Double
    ' The frame parts are text: UpdateDashboard pads them with "000" and joins them between "A" and "Q".
    Private GEAR As String
    Private GEARSET As String
    Private LIGHTSSET As String
    Private rpmGauge As String
    Private SpeGauge As String
    ''' <summary>
    ''' Declared without bounds, Dades is Nothing until an array is assigned, so indexing it or
    ''' reading Length before that throws NullReferenceException.
    ''' </summary>
    Private Dades() As String
    ' Auto-reset, so each wait in ConnectOnline needs a new connect or a new read.
    Private connectDone As New System.Threading.AutoResetEvent(False)
    ''' <summary>
    ''' Both events are created unsignaled, so a WaitOne on either blocks until the matching Set
    ''' runs.
    ''' </summary>
    Private receiveDone As New System.Threading.AutoResetEvent(False)
    ''' <summary>
    ''' Holds the handle that OpenFileMappingA returns, or 0 when no mapping with that name exists,
    ''' and it is the value CloseHandle releases.
    ''' </summary>
    Private mappingHandle As Integer
    ''' <summary>
    ''' Holds the base address from MapViewOfFile, which is IntPtr.Zero when mapping fails. A view
    ''' keeps its mapping alive, so the handle may be closed before the view is unmapped.
    ''' </summary>
    Private inputmmf As IntPtr

    ''' <summary>
    ''' This only opens a named mapping that another process has already created, and it does not
    ''' create one. Without an Ansi or Unicode modifier, Declare marshals the String as ANSI, which
    ''' matches the A entry point.
    ''' </summary>
    Private Declare Function OpenFileMappingA Lib "kernel32" (ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal lpName As String) As Integer
    ''' <summary>
    ''' The two offsets form one 64-bit start offset that must be a multiple of the system
    ''' allocation granularity. A byte count of 0 maps from that offset to the end of the mapping.
    ''' </summary>
    Private Declare Function MapViewOfFile Lib "kernel32" (ByVal hFileMappingObject As Integer, ByVal dwDesiredAccess As Integer, ByVal dwFileOffsetHigh As Integer, ByVal dwFileOffsetLow As Integer, ByVal dwNumberOfBytesToMap As Integer) As IntPtr
    ''' <summary>
    ''' Takes the address MapViewOfFile returned, not the mapping handle, and returns nonzero on
    ''' success.
    ''' </summary>
    Private Declare Function UnmapViewOfFile Lib "kernel32" (ByVal lpBaseAddress As IntPtr) As Integer
    ''' <summary>
    ''' Releases the handle from OpenFileMappingA and returns nonzero on success. Closing the same
    ''' handle twice is an error.
    ''' </summary>
    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer
End Class
