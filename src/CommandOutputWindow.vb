''' <summary>
''' Runs an external program inside this panel, shows its output as it arrives, and reports the text
''' line a user double-clicks. RunCommand echoes the command, starts the process with standard
''' output and error redirected, and hands each stream to its own CommandOutputWriter on a separate
''' thread. Each writer posts every line back to the window's thread with BeginInvoke. The panel's
''' height is read from Preferences when it is built and written back on each later resize. Closing
''' removes the panel from the editor and then notifies the editor.
''' </summary>
Public Class CommandOutputWindow
    Private m_Editor As frmMain
    ''' <summary>
    ''' True only while the editor constructor sets the first height, so the Resize handler does not
    ''' save that height back to Preferences.
    ''' </summary>
    Private m_bInitialising As Boolean


    Public event CommandOutputDoubleClicked(byval in_strLine as string)
   
    
    Public Sub New()
        MyBase.new()
        InitializeComponent()
    End Sub
    Public Sub New(byval in_Editor as frmMain)
        MyBase.new()
        m_bInitialising = true
        m_Editor = in_Editor
        InitializeComponent()
        ' A stored height of 0 is treated as never saved, so the default of 100 is used instead.
        if Preferences.Instance().CommandOutputHeight <> 0 then
            me.Height = Preferences.Instance().CommandOutputHeight
        ELSE
            me.Height = 100
        END IF
        m_bInitialising = false
    End Sub

    Public Sub Clear()
        txtCommandOutput.Text = ""
    End Sub

    Public Property Title()  as string
        GET
            Return lblTitle.Text
        End Get
        SET(Byval Value  as string) 
            lblTitle.Text=Value
        End Set
    End Property
    
    ''' <summary>
    ''' Reads one redirected stream line by line until it ends. Two writers share one box, so output
    ''' and error lines are mixed in the order they arrive.
    ''' </summary>
    Public class CommandOutputWriter
        Private m_TextBox As TextBox
        Private m_Stream as IO.StreamReader
        
        Public Sub New(byval in_TextBox as TextBox,byval in_Stream as IO.StreamReader)
              m_TextBox = in_TextBox
              m_Stream = in_Stream
        End Sub
        
        Sub Run()
            while true
                dim lsLine as String = m_Stream.ReadLine()
                ' ReadLine returns Nothing once the process closes the stream, which ends the loop
                ' and the thread.
                if lsLine is nothing then
                    exit while
                else    
                    ' The box belongs to the window's thread, so the line is added there.
                    m_TextBox.BeginInvoke(new MethodInvoker(Sub()
                        m_TextBox.Text = m_TextBox.Text & lsLine & chr(13) & chr(10)
                        ' The caret goes to the end so ScrollToCaret keeps the newest line in
                        ' view.
                        m_TextBox.Select(m_TextBox.Text.Length, 0)
                        m_TextBox.ScrollToCaret()
                    End Sub))
                end if
            end while
        End Sub
    End Class
    
    ''' <summary>
    ''' Returns right after the reader threads start and does not wait for the process. The echo
    ''' takes the form "&gt; command arguments" plus CR LF.
    ''' </summary>
    Public Sub RunCommand(byval in_strCommand as string,byval in_strArguments as string)
        dim lsMessage as string = in_strCommand & " " & in_strArguments & chr(13) & chr(10)
        txtCommandOutput.Text = txtCommandOutput.Text & "> " & lsMessage  

        dim lProcessStartInfo as ProcessStartInfo = new ProcessStartInfo()
        lProcessStartInfo.FileName = in_strCommand
        lProcessStartInfo.Arguments = in_strArguments
        lProcessStartInfo.UseShellExecute = false
        lProcessStartInfo.RedirectStandardError = true
        lProcessStartInfo.RedirectStandardOutput = true
        lProcessStartInfo.CreateNoWindow = true
        dim lProcess As Process = Process.Start(lProcessStartInfo)
        dim lStandardOutput as IO.StreamReader = lProcess.StandardOutput
        dim lErrorOutput as IO.StreamReader = lProcess.StandardError

        dim lStandardOutputWriter as CommandOutputWriter = new CommandOutputWriter(me.txtCommandOutput,lStandardOutput)
        dim lErrorOutputWriter as CommandOutputWriter = new CommandOutputWriter(me.txtCommandOutput,lErrorOutput)

        ' Each stream gets its own thread, so output waiting on one pipe is not held up while the
        ' other is read.
        dim lStandardOutputThread as new Threading.Thread(Addressof lStandardOutputWriter.Run)
        dim lErrorOutputThread as new Threading.Thread(Addressof lErrorOutputWriter.Run)
        lStandardOutputThread.Start()
        lErrorOutputThread.Start()
    End Sub

    Private Sub txtCommandOutput_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCommandOutput.DoubleClick
        'get the selectionstart from the output text box
        dim liStartOfLine as Integer = txtCommandOutput.SelectionStart
        'get the start of the line idx (at worst, the start of the string)
        dim strTextBoxContent as String = txtCommandOutput.Text
        ' Searches backward from the caret for the previous CR LF. For "ab" CR LF "cd" with the
        ' caret at 5, it finds 2, so the line starts at 4.
        liStartOfLine = strTextBoxContent.LastIndexOf(chr(13) & chr(10),liStartOfLine)
        'if lastIndexOf returns -1, then there is no \r\n before the start point.
        if liStartOfLine < 0 then
            'so make the start of line 0
            liStartOfLine = 0
        else
            'else increment liStartOfLine to be after the end of line 
            liStartOfLine += (chr(13) & chr(10)).Length
        end if
        dim liEndOfLine as Integer = strTextBoxContent.IndexOf(Chr(13) & chr(10),liStartOfLine)
        'one way or another, liEndOfLine will be the end of the text (if indexOf failed, returns -1)
        if liEndOfLine < 0 then
            liEndOfLine = strTextBoxContent.Length
        end if
        
        ' In that example the next CR LF search from 4 fails, so the end is 6 and the line is
        ' "cd".
        dim strLine as String = strTextBoxContent.Substring(liStartOfLine,liEndOfLine - liStartOfLine)
        'reset the selection length to 0
        txtCommandOutput.SelectionLength = 0

        RaiseEvent CommandOutputDoubleClicked(strLine)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' The panel is taken out of the editor's controls before the editor is told it closed.
        m_Editor.Controls.Remove(me)
        m_Editor.NotifyWindowClosed(me)
    End Sub

    Private Sub CommandOutputWindow_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        if not m_bInitialising then
            ' Every resize after construction is saved, including resizes made by the editor's
            ' layout.
            Preferences.Instance().CommandOutputHeight = me.Height
        end if
    End Sub
End Class
