''' <summary>
''' Lets the user step through web pages whose addresses differ only in one decimal number, opening
''' each page in an external browser process. The address is kept as three parts in the fields:
''' prolog text, a non-negative Int32 number and epilog text. The edit boxes, the drop handler and
''' the Next/Previous routines update these parts and rebuild the composed address shown in
''' TextBox2. Buttons, menu items and Enter in an edit box all lead to one routine, which asks the
''' running browser window to close and then starts the same Process object again with the composed
''' address as its argument. Form1_Load must start that process first, because the close routine
''' reads HasExited, which needs a process that has been started.
''' </summary>
Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Adapted from Obberex® IncrementalOpenFile 2003-04-17 "

    ''' <summary>
    ''' Kept between 0 and Int32.MaxValue by Next_URL, Previous_URL and TextBox1_TextChanged, which
    ''' is the range the out-of-range message reports.
    ''' </summary>
    Private URL_number As Int32 = 0
    Private URL_prolog As String = String.Empty
    Private URL_epilog As String = String.Empty
    ''' <summary>
    ''' A single Process object that is reused for every page. FileName is set once in Form1_Load,
    ''' and each navigation only replaces StartInfo.Arguments before calling Start again.
    ''' </summary>
    Private URL_Process As System.Diagnostics.Process = new System.Diagnostics.Process

    Private Sub Next_URL()
        ' The check comes before the increment, so the number stops at Int32.MaxValue with a
        ' message instead of overflowing.
        If URL_number < Int32.MaxValue Then
            URL_number += 1
        Else
            URL_Number_Out_Of_Range()
            Exit Sub
        End If
        ' Setting TextBox1.Text raises TextBox1_TextChanged. That handler parses the same value
        ' back, so the number stays unchanged.
        TextBox1.Text = URL_number.ToString
        ' Composes the address, for example "page" & 12 & ".htm" gives "page12.htm".
        TextBox2.Text = URL_prolog & URL_number.ToString & URL_epilog
        URL_Process_Start_With_New_StartInfo_Arguments()
    End Sub

    Private Sub Previous_URL()
        ' Zero is the lower limit, so pressing Previous at 0 shows the range message and loads
        ' nothing.
        If URL_number > 0 Then
            URL_number -= 1
        Else
            URL_Number_Out_Of_Range()
            Exit Sub
        End If
        TextBox1.Text = URL_number.ToString
        TextBox2.Text = URL_prolog & URL_number.ToString & URL_epilog
        URL_Process_Start_With_New_StartInfo_Arguments()
    End Sub

    Private Sub Load_URL()
        URL_Process_Start_With_New_StartInfo_Arguments()
    End Sub

    Private Sub URL_Process_CloseMainWindow_If_Not_HasExited()
        ' CloseMainWindow only asks the browser window to close and does not wait. The check skips
        ' a process that has already exited.
        If Not URL_Process.HasExited Then
            URL_Process.CloseMainWindow()
        End If
    End Sub

    Private Sub URL_Process_Start_With_New_StartInfo_Arguments()
        URL_Process_CloseMainWindow_If_Not_HasExited()
        ' The arguments are rebuilt from the fields instead of read from TextBox2, so edits in the
        ' three part boxes take effect only through their TextChanged handlers.
        URL_Process.StartInfo.Arguments = URL_prolog & URL_number.ToString & URL_epilog
        URL_Process.Start()
    End Sub

    Private Sub URL_Number_Out_Of_Range()
        MsgBox( _
          "<URL Number> out of range: valid range is between 0 and " & Int32.MaxValue.ToString, _
          MsgBoxStyle.MsgBoxSetForeground Or _
          MsgBoxStyle.Exclamation, _
          "Obberex® Tool IncrementalOpenWebPage" _
        )
    End Sub

    Private Sub About_Box()
        MsgBox( _
          "Obberex® IncrementalOpenWebPage is a tool to open web pages with incremental URLs using IE. " & _
            "Use the ToolTips to get information on each control." & vbCr & vbCr & _
          "<Composed URL> = <URL Prolog> + <URL Number> + <URL Epilog>" & vbCr & _
          "Load button loads the <Composed URL> as it is currently displayed" & vbCr & _
          "Next/Previous buttons increment/decrement the <URL Number> " & _
            "within the URL and load the resulting <Composed URL>" & vbCr & _
          "<URL Prolog>, <URL Number>, and <URL Epilog> can be edited manually." & vbCr & _
          vbCr & _
          "Drag'n'Drop support: drag any URL (e.g. from the address bar within IE) on the window " & _
            "and it will be automatically split into <URL Prolog>, <URL Number>, and <URL Epilog> " & _
            "when it is dropped." & vbCr & _
          "<URL Number> with leading zeros are not supported." & vbCr & _
          vbCr & vbCr & _
          "Version: 1.0.0.1" & vbCr & _
          vbCr & _
          "Copyright © 2004 by Sample-Soft® (Engineering Office John Doe)" & vbCr & _
          vbCr & _
          "Author: John Doe" & vbCr & _
          vbCr & _
          "Homepage: http://www.sample-tools.example/John_Doe's_Obberex_Tools.htm", _
           MsgBoxStyle.ApplicationModal Or _
           MsgBoxStyle.Information, _
           "About Obberex® Tool IncrementalOpenWebPage" _
        )
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Menu = MainMenu1
        Me.AllowDrop = True
        TextBox1.Text = URL_number.ToString
        TextBox3.Text = URL_prolog
        TextBox4.Text = URL_epilog
        ' Fills every box from the field defaults before any handler runs, so the composed box
        ' starts as prolog & "0" & epilog.
        TextBox2.Text = URL_prolog & URL_number.ToString & URL_epilog
        ' The / operator divides as Double, not as integers. Minimum is 2 and Maximum keeps the
        ' TrackBar default of 10, so opacity ranges from 0.2 to 1.0.
        Me.Opacity = TrackBar1.Value / TrackBar1.Maximum
        URL_Process.StartInfo.FileName = "IExplore.exe"
        ' Starts the browser without arguments. This also gives URL_Process an associated process,
        ' which later HasExited checks require.
        URL_Process.Start()
    End Sub

    Private Sub Form1_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Asks the browser window that this tool opened to close as well.
        URL_Process_CloseMainWindow_If_Not_HasExited()
    End Sub

    Private Sub Form1_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        'Adapted from VB6 DragDrop code
        If e.Data.GetDataPresent(DataFormats.Text) Then
            ' Accepts any dropped text, because only DataFormats.Text is read in Form1_DragDrop.
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub Form1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        'Adapted from VB6 DragDrop code
        If e.Data.GetDataPresent(DataFormats.Text) Then
            ' Resets all three parts so that nothing from the previous address survives a drop
            ' without digits.
            URL_prolog = String.Empty
            URL_number = 0
            URL_epilog = String.Empty
            Dim In_str As String
            Dim Start_index As Int32
            Dim End_index As Int32
            Dim Search_chars As String
            Dim Search_string As Char()
            In_str = CType(e.Data.GetData(DataFormats.Text), String)
            Start_index = -1
            End_index = -1
            Search_chars = "0123456789"
            Search_string = Search_chars.ToCharArray()
            ' determine start_index
            Start_index = In_str.IndexOfAny(Search_string)
            If Start_index > -1 And Start_index < In_str.Length Then
                ' a digit character found in string
                URL_prolog = In_str.Substring(0, Start_index)
                ' determine end_index
                For End_index = Start_index To In_str.Length
                    ' Stops at the first position that is not a digit and steps back one place. At
                    ' In_str.Length, IndexOfAny returns -1, so a run that reaches the end stops
                    ' there too. For "page12.htm" the start is 4, the loop stops at 6 and the end
                    ' becomes 5.
                    If Not In_str.IndexOfAny(Search_string, End_index) = End_index Then
                        End_index -= 1
                        Exit For
                    End If
                Next
                If End_index >= Start_index And End_index < In_str.Length Then
                    If End_index < In_str.Length - 1 Then
                        Try
                            ' Val turns the digits into a Double, and assigning it to Int32 throws
                            ' OverflowException above Int32.MaxValue. Leading zeros are lost, so
                            ' "p007" becomes number 7 and composes as "p7".
                            URL_number = Val(In_str.Substring(Start_index, End_index + 1 - Start_index))
                        Catch Exception As System.OverflowException
                            URL_Number_Out_Of_Range()
                            URL_number = Int32.MaxValue
                        End Try
                        ' For "page12.htm" with end 5 this takes Substring(6, 4), which is ".htm".
                        URL_epilog = In_str.Substring(End_index + 1, In_str.Length - 1 - End_index)
                    ElseIf End_index = In_str.Length - 1 Then
                        Try
                            ' The digits run to the end of the text, so the epilog stays empty.
                            ' For example "page12" gives the number 12.
                            URL_number = Val(In_str.Substring(Start_index, In_str.Length - Start_index))
                        Catch Exception As System.OverflowException
                            URL_Number_Out_Of_Range()
                            URL_number = Int32.MaxValue
                        End Try
                    Else
                        ' does this really happen?
                        URL_prolog = In_str
                    End If
                Else
                    URL_prolog = In_str
                End If
            Else
                ' Text without any digit becomes the whole prolog, with the number 0.
                URL_prolog = In_str
            End If
            ' Each assignment raises the matching TextChanged handler. Those handlers copy the
            ' same values back into the fields.
            TextBox3.Text = URL_prolog
            TextBox1.Text = URL_number.ToString
            TextBox4.Text = URL_epilog
            TextBox2.Text = URL_prolog & URL_number.ToString & URL_epilog
        Else
            MsgBox( _
              "Drag'n'Drop: DataFormats not supported", _
              MsgBoxStyle.ApplicationModal Or _
              MsgBoxStyle.Exclamation, _
              "Obberex® Tool IncrementalOpenWebPage" _
            )
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Next_URL()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Previous_URL()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Load_URL()
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        Try
            ' Val ignores text after the leading number and gives 0 for empty text, so "12abc"
            ' gives 12 and "" gives 0.
            URL_number = Val(TextBox1.Text)
        Catch Exception As System.OverflowException
            URL_Number_Out_Of_Range()
            URL_number = Int32.MaxValue
        End Try
        ' Val accepts a sign, so "-5" parses as -5 and is clamped here to 0.
        If URL_number < 0 Then
            URL_number = 0
        End If
        ' Writes the parsed value back, so text that Val partly ignored is replaced by the number
        ' actually used. The caret then goes behind it, so digits typed next follow the number.
        If TextBox1.Text <> URL_number.ToString Then
            ' This assignment raises TextChanged again, but the text then matches the number, so
            ' the recursion ends after one extra pass.
            TextBox1.Text = URL_number.ToString
            TextBox1.SelectionStart = TextBox1.Text.Length
        End If
        TextBox2.Text = URL_prolog & URL_number.ToString & URL_epilog
    End Sub

    Private Sub TextBox3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        URL_prolog = TextBox3.Text
        TextBox2.Text = URL_prolog & URL_number.ToString & URL_epilog
    End Sub

    Private Sub TextBox4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        URL_epilog = TextBox4.Text
        TextBox2.Text = URL_prolog & URL_number.ToString & URL_epilog
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            ' Marks the key as handled so the Enter character is not processed further, then loads
            ' the address from the fields as they stand.
            e.Handled = True
            URL_Process_Start_With_New_StartInfo_Arguments()
        End If
    End Sub

    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
            URL_Process_Start_With_New_StartInfo_Arguments()
        End If
    End Sub

    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
            URL_Process_Start_With_New_StartInfo_Arguments()
        End If
    End Sub

    Private Sub TrackBar1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        Me.Opacity = TrackBar1.Value / TrackBar1.Maximum
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        About_Box()
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        ' Closing the form raises Form1_Closed, which asks the browser window to close before the
        ' application exits.
        Form.ActiveForm.Close()
        Application.Exit()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Next_URL()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Previous_URL()
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Load_URL()
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        About_Box()
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        ' Does the same as MenuItem8_Click: the browser window is asked to close through
        ' Form1_Closed, then the application exits.
        Form.ActiveForm.Close()
        Application.Exit()
    End Sub

#End Region

End Class
